/*
 * Reads price lists and imports price data for the control panel. Three read methods return the
 * available list names, the lists with their dates, and the rows of one list chosen by a base id
 * and a name. Two ImportPriceList overloads take either a list of rows or a single row plus an
 * import counter, and IsChildPricelist returns a yes or no answer. Each method reads
 * SharedConstants.IsApiAvail per call and goes either to a ServiceManager route or to the
 * PriceListImportExportService held in the field.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class PriceListImportExportDB
    {
        private readonly PriceListImportExportService _priceListImportExportService;
        public PriceListImportExportDB()
        {
            _priceListImportExportService = new PriceListImportExportService();
        }

        /// <summary>
        /// Get Available Price List
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<string>> GetAvailablePriceList()
        {
            try
            {
                IEnumerable<string> availablePriceList;
                if (SharedConstants.IsApiAvail)
                    availablePriceList = await ServiceManager<string>.GetResponseAsync("PriceListImportExport/GetAvailablePriceList");
                else
                    availablePriceList = _priceListImportExportService.GetAvailablePriceList();
                return availablePriceList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get Price List By Date
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<PriceListsByDateEntity>> GetPriceListByDate()
        {
            try
            {
                IEnumerable<PriceListsByDateEntity> priceListbyDate;
                // The API route is named GetPriceListByDate and the local method is
                // GetPriceListsByDate. Both yield PriceListsByDateEntity rows.
                if (SharedConstants.IsApiAvail)
                    priceListbyDate = await ServiceManager<PriceListsByDateEntity>.GetResponseAsync("PriceListImportExport/GetPriceListByDate");
                else
                    priceListbyDate = _priceListImportExportService.GetPriceListsByDate();
                return priceListbyDate;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get Price List
        /// </summary>
        /// <param name="priceBasedId"></param>
        /// <param name="priceList"></param>
        /// <returns></returns>
        public async Task<IEnumerable<PriceListEntity>> GetPriceList(string priceBasedId, string priceList)
        {
            try
            {
                IEnumerable<PriceListEntity> entity;

                // Two-slot positional key: slot 0 is the price-based id and slot 1 is the list
                // name. The API path posts it, and the local path passes the two strings directly.
                var keyValue = new ArrayList
                {
                    priceBasedId,
                    priceList
                };
                // Nothing here is checked, so null or empty keys reach the route or the service
                // unchanged.
                if (SharedConstants.IsApiAvail)
                    entity = await ServiceManager<PriceListEntity>.PostResponseAsyncEntity<ArrayList>("PriceListImportExport/GetPriceList", keyValue);
                else
                    entity = _priceListImportExportService.GetPriceList(priceBasedId, priceList);
                return entity;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        
        /// <summary>
        /// Bulk import of every row with shared options in one call. The nine values are packed in
        /// parameter order: slot 0 is the row list, slot 1 the dated list, slots 2 to 4 the three
        /// strings, and slots 5 to 8 the booleans ignoreMatchError, isSelling, isAllPricelists and
        /// isEstimatedCost. Adding or moving a parameter means changing the ArrayList to match.
        /// </summary>
        public async Task<string> ImportPriceList(List<PriceListEntity> priceListEntity, PriceListsByDateEntity pricelistsByDate, string selectedPriceList, string match, string priceUnit, bool ignoreMatchError, bool isSelling, bool isAllPricelists, bool isEstimatedCost)
        {
            try
            {
                var skuPriceListsDetail = new ArrayList
                {
                    priceListEntity,
                    pricelistsByDate,
                    selectedPriceList,
                    match,
                    priceUnit,
                    ignoreMatchError,
                    isSelling,
                    isAllPricelists,
                    isEstimatedCost
                };
                string status;

                if (SharedConstants.IsApiAvail)
                    status = await ServiceManager<string>.PostResponseAsync("PriceListImportExport/ImportPriceList", skuPriceListsDetail);
                else
                    status = _priceListImportExportService.ImportPriceList(priceListEntity, pricelistsByDate, selectedPriceList, match, priceUnit, ignoreMatchError, isSelling, isAllPricelists, isEstimatedCost);
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Single-row import posting to the same route as the bulk overload, with a tenth slot at
        /// index 9 for importResult. The two payloads differ in length, nine items against ten, and
        /// in what slot 0 holds: one entity here, a list there.
        /// </summary>
        public async Task<string> ImportPriceList(PriceListEntity priceListEntity, PriceListsByDateEntity pricelistsByDate, string selectedPriceList, string match, string priceUnit, bool ignoreMatchError, bool isSelling, bool isAllPricelists, bool isEstimatedCost,int importResult)
        {
            try
            {
                var skuPriceListsDetail = new ArrayList
                {
                    priceListEntity,
                    pricelistsByDate,
                    selectedPriceList,
                    match,
                    priceUnit,
                    ignoreMatchError,
                    isSelling,
                    isAllPricelists,
                    isEstimatedCost,
                    importResult
                };
                string status;

                if (SharedConstants.IsApiAvail)
                    status = await ServiceManager<string>.PostResponseAsync("PriceListImportExport/ImportPriceList", skuPriceListsDetail);
                else
                    status = _priceListImportExportService.ImportPriceList(priceListEntity, pricelistsByDate, selectedPriceList, match, priceUnit, ignoreMatchError, isSelling, isAllPricelists, isEstimatedCost, importResult);
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Check whether the pricelist is child pricelist or not
        /// </summary>
        /// <param name="pricelist"></param>
        /// <param name="type"></param>
        /// <returns>True/False per pricelist is child pricelist or not </returns>
        public async Task<bool> IsChildPricelist(string pricelist, int type)
        {
            try
            {
                // Both paths give a bool. On the local branch the service receives the pricelist
                // name and type exactly as passed.
                bool isSynced;
                if (SharedConstants.IsApiAvail)
                    isSynced = await ServiceManager<string>.GetResponseResultBoolAsync("POSDashboard/CheckPOSDocumentSynced");
                else
                    isSynced = _priceListImportExportService.IsChildPricelist(pricelist,type);
                return isSynced;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
