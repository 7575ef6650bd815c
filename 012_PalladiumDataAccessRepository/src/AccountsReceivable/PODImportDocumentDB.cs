/*
 * Reads and saves POD import documents for invoices, along with active customers and POD
 * management data. Each call goes to the remote API when SharedConstants.IsApiAvail is set and to
 * a local PODImportDocumentService otherwise. For POST requests, arguments are packed into
 * positional ArrayLists, while the local branch receives the original arguments. The service is
 * built in the constructor and shared by all methods. One method is synchronous and the rest
 * return tasks.
 */
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Common;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public class PODImportDocumentDB : BaseEntity
    {
        /// <summary>
        /// Created in the constructor whether or not the API flag is set.
        /// </summary>
        private readonly PODImportDocumentService _pODImportDocumentService;


        public PODImportDocumentDB()
        {
            _pODImportDocumentService = new PODImportDocumentService();
        }


        //Get Invoice PODs Data
        public async Task<IEnumerable<InvoiceDocEntity>> GetInvoicePODsData(DateTime startDate, DateTime finishDate)
        {
            try
            {
                // Start date goes first and finish date second, each converted to the universal
                // text format, so the posted list carries strings rather than DateTime values.
                var paramList = new ArrayList();
                paramList.Add(CommonFunctions.ConvertToUniversalDateFormat(startDate));
                paramList.Add(CommonFunctions.ConvertToUniversalDateFormat(finishDate));

                return SharedConstants.IsApiAvail ? await ServiceManager<InvoiceDocEntity>.PostResponseAsyncEntity($"PODImportDocument/GetInvoicePODsData", paramList) : _pODImportDocumentService.GetInvoicePODsData(startDate, finishDate);
            }
            catch (Exception exception)
            {
                throw exception;    
            }
           
        }


        //Save POD Import
        public async Task<string> PODImportDocumentSave(List<DocumentEntity> invPODList, DateTime startDate, DateTime finishDate)
        {
            try
            {
                // This list holds the document list and both dates as unconverted DateTime values,
                // in the order documents, start, finish. The API branch posts to a PODViewer route
                // rather than a PODImportDocument one.
                var paramList = new ArrayList();
                paramList.Add(invPODList);
                paramList.Add(startDate);
                paramList.Add(finishDate);
                return SharedConstants.IsApiAvail ? await ServiceManager<string>.PostResponseAsync($"PODViewer/PODImportDocumentSave", paramList) : _pODImportDocumentService.PODImportDocumentSave(invPODList, startDate, finishDate);
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }


        //Get Active Customers
        public IEnumerable<CustomerEntity> GetActiveCustomers()
        {
            try
            {
                // Unlike the other methods this one is synchronous: the API branch uses
                // GetResponse, which returns the collection directly, so the caller's thread waits
                // for the request.
                return SharedConstants.IsApiAvail ?  ServiceManager<CustomerEntity>.GetResponse("PODViewer/GetActiveCustomers") : _pODImportDocumentService.GetActiveCustomers();
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        public async Task<System.Data.DataTable> GetPODManagementData(string selectedCustomersList, int optionIndex, DateTime ReportStartDate, DateTime ReportFinishDate)
        {
            try
            {
                // Positional list of the customer selection string, the option index, then the two
                // report dates in universal text format. The local branch gets the same values
                // with the dates left as DateTime.
                var paramList = new ArrayList();
                paramList.Add(selectedCustomersList);
                paramList.Add(optionIndex);
                paramList.Add(CommonFunctions.ConvertToUniversalDateFormat(ReportStartDate));
                paramList.Add(CommonFunctions.ConvertToUniversalDateFormat(ReportFinishDate));

                return SharedConstants.IsApiAvail ? await ServiceManager<DataTable>.PostDataTableResponseAsync($"Asset/GetDepreciationListReportAssets", paramList)  : _pODImportDocumentService.GetPODManagementData(selectedCustomersList, optionIndex, ReportStartDate, ReportFinishDate);
            }
            catch (Exception exception)
            {
                throw exception;
            }
          
        }
    }
}
