/*
 * Reads and imports contract bill data, choosing the API through ServiceManager when
 * SharedConstants.IsApiAvail is true and ContractBillInvoiceImportExportService otherwise. For the
 * API, each call's arguments are packed into an untyped ArrayList, and the order of its items is
 * what the route receives. The read filters by a date range and a DateFilter value. The imports
 * send tax codes along with the bills, and the single-bill import also carries insert and update
 * counts.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Tax;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class ContractBillInvoiceImportExportDB
    {
        private readonly ContractBillInvoiceImportExportService _contractBillInvoiceImportExportService;
        public ContractBillInvoiceImportExportDB()
        {
            _contractBillInvoiceImportExportService = new ContractBillInvoiceImportExportService();
        }

        public async Task<IEnumerable<ContractBillEntity>> GetDataContractBillData(DateTime startDate, DateTime endDate, DateFilter selectedDateFilter)
        {
            // Only the API payload gets dates converted with ConvertToUniversalDateFormat; the
            // order start, end, filter must stay as it is because the list is positional.
            var list = new System.Collections.ArrayList
            {
                CommonFunctions.ConvertToUniversalDateFormat(startDate),
                CommonFunctions.ConvertToUniversalDateFormat(endDate),
                selectedDateFilter
            };
            if (SharedConstants.IsApiAvail)
                return await Common.Services.ServiceManager<ContractBillEntity>.PostResponseAsyncEntity("ContractBillImportExport/GetContractBillData", list);        
            
            // The local path receives the original DateTime values, not the converted forms, and
            // its result is copied into a list.
            return _contractBillInvoiceImportExportService.GetDataContractBillData(startDate, endDate, selectedDateFilter).ToList();
        }
        public async Task<string> ImportContractBillData(List<ContractBillEntity> contractBillEntityList, clTaxCodes TaxCodes)
        {
            try
            {
                // The whole bill list is the first item and the tax codes the second;
                // PostResponseAsyncSingle is used for the string result.
                var list = new System.Collections.ArrayList
                {
                    contractBillEntityList,
                    TaxCodes
                };
                if (SharedConstants.IsApiAvail)
                    return await Common.Services.ServiceManager<string>.PostResponseAsyncSingle("ContractBillImportExport/ImportContractBillData", list);

                return _contractBillInvoiceImportExportService.ImportContractBillData(contractBillEntityList, TaxCodes);
            }
            catch (Exception ex) { throw ex; }
        }
        /// <summary>
        /// Posts to the same route as the list overload but with four items instead of two;
        /// totalInserted and totalUpdated are int parameters passed by value, so the service cannot
        /// change the caller's variables.
        /// </summary>
        public async Task<string> ImportContractBillData(ContractBillEntity contractBillEntityList, clTaxCodes TaxCodes, int totalInserted, int totalUpdated)
        {
            try
            {
                var list = new System.Collections.ArrayList
                {
                    contractBillEntityList,
                    TaxCodes,
                    totalInserted,
                    totalUpdated
                };
                if (SharedConstants.IsApiAvail)
                    return await Common.Services.ServiceManager<string>.PostResponseAsyncSingle("ContractBillImportExport/ImportContractBillData", list);

                return _contractBillInvoiceImportExportService.ImportContractBillData(contractBillEntityList, TaxCodes, totalInserted, totalUpdated);
            }
            catch (Exception ex) { throw ex; }
        }
    }
}
