/*
 * Exports and imports combined price lists, and reads the inventory and per-part prices that go
 * with them. Each method checks SharedConstants.IsApiAvail per call and either sends the request
 * through ServiceManager to a CombinedPriceListImportExport route or calls the
 * PriceListCombinedImportExportService made in the constructor. Only the two import overloads wrap
 * their work in try and throw again; the read methods let exceptions pass straight to the caller.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Common;
using Palladium.Entities;
namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class PriceListCombinedImportExportDB
    {
        private readonly PriceListCombinedImportExportService _priceListCombinedImportExportService;

        public PriceListCombinedImportExportDB()
        {
            _priceListCombinedImportExportService = new PriceListCombinedImportExportService();
        }

        public async Task<IEnumerable<PriceListEntity>> GetCombinedPriceList(DateTime startDate, DateTime endDate)
        {
            // Both dates go to the API as strings from ConvertToUniversalDateFormat, start first;
            // the local service instead receives the original DateTime values.
            var arrylst = new ArrayList();
            arrylst.Add(CommonFunctions.ConvertToUniversalDateFormat(startDate));
            arrylst.Add(CommonFunctions.ConvertToUniversalDateFormat(endDate));

            if (SharedConstants.IsApiAvail)
            {
                return await ServiceManager<PriceListEntity>.PostResponseAsyncEntity("CombinedPriceListImportExport/GetCombinedPriceList", arrylst);
            }
            // ToList materializes the local result before it is returned.
            return _priceListCombinedImportExportService.GetCombinedPriceList(startDate, endDate).ToList();

        }

        /// <summary>
        /// The local call returns the service's sequence without copying it into a list.
        /// </summary>
        public async Task<IEnumerable<PriceListsByDateEntity>> GetPriceListsByDate()
        {
            if (SharedConstants.IsApiAvail)
            {
                return await ServiceManager<PriceListsByDateEntity>.GetResponseAsync("CombinedPriceListImportExport/GetPriceListByDate");
            }

            return _priceListCombinedImportExportService.GetPriceListByDate();

        }

        /// <summary>
        /// The entity is posted whole as the request body, and the int result from either path is
        /// returned as is.
        /// </summary>
        public async Task<int> ImportCombinedPriceList(ImportCombinedPriceListEntity combinedPriceListEntity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ImportCombinedPriceListEntity>.PostResponseAsyncInt<ImportCombinedPriceListEntity>("CombinedPriceListImportExport/ImportCombinedPriceListEntity", combinedPriceListEntity);
                }
                else
                {
                    return _priceListCombinedImportExportService.ImportCombinedPriceList(combinedPriceListEntity);
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// On the API path only the entity is posted, to the same route as the single-argument
        /// overload; the row, price list name and price base id reach only the local service.
        /// </summary>
        public async Task<int> ImportCombinedPriceList(ImportCombinedPriceListEntity combinedPriceListEntity, DataRow PriceListRow, string PriceList, Guid priceBaseId)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<ImportCombinedPriceListEntity>.PostResponseAsyncInt<ImportCombinedPriceListEntity>("CombinedPriceListImportExport/ImportCombinedPriceListEntity", combinedPriceListEntity);
                }
                else
                {
                    return _priceListCombinedImportExportService.ImportCombinedPriceList(combinedPriceListEntity, PriceListRow, PriceList, priceBaseId);
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
        /// <summary>
        /// Local results are copied into a list, while the API result is returned as received.
        /// </summary>
        public async Task<IEnumerable<InventoryEntity>> GetInvetoryListForCombinedPriceList()
        {
            if (SharedConstants.IsApiAvail)
            {
                return await ServiceManager<InventoryEntity>.GetResponseAsync("CombinedPriceListImportExport/GetInvetoryListForCombinedPriceList");
            }


            return _priceListCombinedImportExportService.GetInvetoryListForCombinedPriceList().ToList();
        }

        /// <summary>
        /// The local call passes the part number to the service and copies the result into a list.
        /// </summary>
        public async Task<IEnumerable<InvPriceEntity>> GetPriceListByPartNumber(string partnumber)
        {
            if (SharedConstants.IsApiAvail)
            {
                return await ServiceManager<InvPriceEntity>.GetResponseAsync("CombinedPriceListImportExport/GetPriceListByPartNumber");
            }


            return _priceListCombinedImportExportService.GetPriceListByPartNumber(partnumber).ToList();
        }
    }
}
