/*
 * Fetches sales-document lists and sales-order conversion details, choosing on each call, by
 * SharedConstants.IsApiAvail, between ServiceManager posts and the SalesDocPickerService held in a
 * field. Both services are built together in whichever constructor runs. In-process results are
 * materialised with ToList before the method returns. Exceptions from either path are rethrown
 * unchanged.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository
{
    public class SalesDocPickerDB
    {
        private readonly CommonService _commonService;
        private readonly SalesDocPickerService _salesDocPickerService;

        public SalesDocPickerDB()
        {
            _commonService = new CommonService();
            _salesDocPickerService = new SalesDocPickerService();
        }

        /// <summary>
        /// Hands the same connectionString to both services; the parameterless constructor instead
        /// uses each service's own parameterless constructor.
        /// </summary>
        public SalesDocPickerDB(string connectionString)
        {
            _commonService = new CommonService(connectionString);
            _salesDocPickerService = new SalesDocPickerService(connectionString);
        }


        /// <summary>
        /// Async method for getting the list of Sales Document
        /// </summary>
        /// <param name="customerName"></param>
        /// <param name="pickedCustomer"></param>
        /// <param name="invoiceType"></param>
        /// <param name="sortType"></param>
        /// <param name="startDate"></param>
        /// <param name="endDate"></param>
        /// <param name="selectedQuote"></param>
        /// <param name="isBookmark"></param>
        /// <param name="isCriteriaWorkflow"></param>
        /// <param name="isARCreateReturnIcon"></param>
        /// <param name="location"></param>
        /// <param name="department"></param>
        /// <param name="deliveryRouteID"></param>
        /// <param name="search"></param>
        /// <param name="isWorkShop"></param>
        /// <param name="userName"></param>
        /// <param name="isBPToolsMode"></param>
        /// <returns>IEnumerable<SalesDocPartialEntity></returns>
        public async Task<IEnumerable<SalesDocPartialEntity>> GetSalesDocumentList(string customerName, string pickedCustomer, int invoiceType, int sortType, DateTime startDate, DateTime endDate, int selectedQuote, bool isBookmark, bool isCriteriaWorkflow, bool isARCreateReturnIcon, string location, int department, string deliveryRouteID, string search, bool isWorkShop, string userName, bool isBPToolsMode)
        {
            try
            {
                // Seventeen values are posted in exactly the parameter order. startDate and
                // endDate pass through ConvertToUniversalDateFormat only here, and the in-process
                // call below receives the original DateTime values. Adding or reordering a
                // parameter means changing this list and the local call together.
                var arrayList = new ArrayList { customerName , pickedCustomer, invoiceType, sortType, CommonFunctions.ConvertToUniversalDateFormat(startDate), CommonFunctions.ConvertToUniversalDateFormat(endDate), selectedQuote, isBookmark, isCriteriaWorkflow, isARCreateReturnIcon, location, department, deliveryRouteID, search, isWorkShop, userName, isBPToolsMode};

                return SharedConstants.IsApiAvail
                   ? await ServiceManager<SalesDocPartialEntity>.PostResponseAsyncEntity("SalesDocPicker/GetSalesDocumentList", arrayList)
                    : _salesDocPickerService.GetSalesDocumentList(customerName, pickedCustomer, invoiceType, sortType, startDate, endDate, selectedQuote, isBookmark, isCriteriaWorkflow, isARCreateReturnIcon, location, department, deliveryRouteID, search, isWorkShop, userName, isBPToolsMode).ToList();

            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Get sales order convert details
        /// </summary>
        /// <param name="docNumber"></param>
        /// <returns></returns>
        public async Task<IEnumerable<ConvertSalesOrderDTDetails>> GetSalesOrderConvertDetails(string docNumber)
        {
            try
            {
                // docNumber is passed on its own rather than wrapped in an ArrayList as in the
                // other methods, so PostResponseAsyncEntity receives the bare string.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<ConvertSalesOrderDTDetails>
                        .PostResponseAsyncEntity("SalesDocPicker/GetSalesOrderConvertDetails", docNumber)
                    : _salesDocPickerService.GetSalesOrderConvertDetails(docNumber).ToList();
            }
            catch (Exception)
            {
                throw;
            }
        }

    }
}
