/*
 * Fetches the data shown on a part's inventory browser tabs (price lists, locations, quotes,
 * orders, stock age, transactions, profit, targets and bill of materials), each from one of two
 * sources chosen per call. Every method reads SharedConstants.IsApiAvail when it runs. If the flag
 * is set, it builds a route string from a fixed "BrowserInv/..." prefix plus its arguments and
 * awaits ServiceManager. Otherwise it calls the same-named method on a BrowserInvService instance
 * owned by this object. The flag is not cached, so flipping it between calls moves later calls to
 * the other source.
 */
using Palladium.BusinessService.Inventory;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository
{
	public class BrowserInvDB
    {
        /// <summary>
        /// Created once per BrowserInvDB in the constructor, even when every call goes through
        /// ServiceManager; only the non-API branches use it.
        /// </summary>
        private readonly BrowserInvService _browserInvService;
        public BrowserInvDB()
        {
            _browserInvService = new BrowserInvService();
        }

        /// <summary>
        /// Route example: partNumber "ABC" gives "BrowserInv/GetPriceListInfo/ABC". A null
        /// partNumber concatenates as an empty string, giving a route that ends in "/".
        /// </summary>
        public async Task<IEnumerable<PriceListInfoEntity>> GetPriceListInfo(string partNumber)
        {
            try
            {
                // The flag is read on every call, not once at construction, so each call picks its
                // source from the current value.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<PriceListInfoEntity>.GetResponseAsync("BrowserInv/GetPriceListInfo/" + partNumber);
                // This branch has no await, so the service method runs synchronously on the
                // caller's thread and its result comes back already inside a completed task.
                return _browserInvService.GetPriceListInfo(partNumber);
            }
            catch (Exception)
            {
                // A bare throw rethrows the same exception object with its original stack trace,
                // so callers see failures from either branch unchanged.
                throw;
            }
        }

        /// <summary>
        /// Arguments become consecutive route segments in parameter order. For example, "ABC" and
        /// "jdoe" give "BrowserInv/GetLocationDataForBrowserInv/ABC/jdoe". Each argument stays one
        /// segment only if it contains no "/".
        /// </summary>
        public async Task<IEnumerable<InvLocationTabCustomEntity>> GetLocationDataForBrowserInv(string partNumber, string username)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvLocationTabCustomEntity>.GetResponseAsync("BrowserInv/GetLocationDataForBrowserInv/" + partNumber + "/" + username);
                return _browserInvService.GetLocationDataForBrowserInv(partNumber, username);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Uses GetSingleResponseAsync because this call yields one InvInfoCustomEntity rather than
        /// a collection, matching the single object the service method returns.
        /// </summary>
        public async Task<InvInfoCustomEntity> GetInfoDataForBrowserInv(string partNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvInfoCustomEntity>.GetSingleResponseAsync("BrowserInv/GetInfoDataForBrowserInv/" + partNumber);
                return _browserInvService.GetInfoDataForBrowserInv(partNumber);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// This method has no try/catch, but since the other methods only rethrow, exceptions reach
        /// the caller the same way here.
        /// </summary>
        public async Task<IEnumerable<InvPricelistTabCustomEntity>> GetPricelistDataForPricelistTab(string partNumber)
        {
            if (SharedConstants.IsApiAvail)
                return await ServiceManager<InvPricelistTabCustomEntity>.GetResponseAsync("BrowserInv/GetPricelistDataForPricelistTab/" + partNumber);
            return _browserInvService.GetPricelistDataForPricelistTab(partNumber);
        }

        public async Task<IEnumerable<InvSalesQuoteTabCustomEntity>> GetSalesQuoteInfoForBrowserInv(string partNumber, string custNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvSalesQuoteTabCustomEntity>.GetResponseAsync("BrowserInv/GetSalesQuoteInfoForBrowserInv/" + partNumber + "/" + custNumber);
                return _browserInvService.GetSalesQuoteInfoForBrowserInv(partNumber, custNumber);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Sales orders share the InvSalesQuoteTabCustomEntity row type with the quote, sales,
        /// purchase, purchase-order and BOM methods; only the route and the service method differ.
        /// </summary>
        public async Task<IEnumerable<InvSalesQuoteTabCustomEntity>> GetSalesOrderInfoForBrowserInv(string partNumber, string custNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvSalesQuoteTabCustomEntity>.GetResponseAsync("BrowserInv/GetSalesOrderInfoForBrowserInv/" + partNumber + "/" + custNumber);
                return _browserInvService.GetSalesOrderInfoForBrowserInv(partNumber, custNumber);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<IEnumerable<InvStockAgeTabCustomEntity>> GetStockAgeInfoForBrowserInv(string partNumber, string userName, DateTime toDate)
        {
            try
            {
                // Only the API branch turns toDate into a string, via
                // CommonFunctions.ConvertToUniversalDateFormat, because the route is text. The
                // local branch passes the DateTime as it is.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvStockAgeTabCustomEntity>.GetResponseAsync("BrowserInv/GetStockAgeInfoForBrowserInv/" + partNumber + "/" + userName + "/" + CommonFunctions.ConvertToUniversalDateFormat(toDate));
                return _browserInvService.GetStockAgeInfoForBrowserInv(partNumber, userName, toDate);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<IEnumerable<InvSalesQuoteTabCustomEntity>> GetSalesInfoForBrowserInv(string partNumber, string custNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvSalesQuoteTabCustomEntity>.GetResponseAsync("BrowserInv/GetSalesInfoForBrowserInv/" + partNumber + "/" + custNumber);
                return _browserInvService.GetSalesInfoForBrowserInv(partNumber, custNumber);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// The second argument here is a vendor number, not a customer number, though it fills the
        /// same route position as in the sales methods.
        /// </summary>
        public async Task<IEnumerable<InvSalesQuoteTabCustomEntity>> GetPurchaseInfoForBrowserInv(string partNumber, string vendNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvSalesQuoteTabCustomEntity>.GetResponseAsync("BrowserInv/GetPurchaseInfoForBrowserInv/" + partNumber + "/" + vendNumber);
                return _browserInvService.GetPurchaseInfoForBrowserInv(partNumber, vendNumber);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<IEnumerable<InvSalesQuoteTabCustomEntity>> GetPurchaseOrdersInfoForBrowserInv(string partNumber, string vendNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvSalesQuoteTabCustomEntity>.GetResponseAsync("BrowserInv/GetPurchaseOrdersInfoForBrowserInv/" + partNumber + "/" + vendNumber);
                return _browserInvService.GetPurchaseOrdersInfoForBrowserInv(partNumber, vendNumber);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<IEnumerable<InvTransactionTabCustomEntity>> GetTransactionInfoForBrowserInv(string partNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvTransactionTabCustomEntity>.GetResponseAsync("BrowserInv/GetTransactionInfoForBrowserInv/" + partNumber);
                return _browserInvService.GetTransactionInfoForBrowserInv(partNumber);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<IEnumerable<InvProfitInfoTabCustomEntity>> GetProfitInfoForBrowserInv(string partNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvProfitInfoTabCustomEntity>.GetResponseAsync("BrowserInv/GetProfitInfoForBrowserInv/" + partNumber);
                return _browserInvService.GetProfitInfoForBrowserInv(partNumber);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<IEnumerable<InvTargetsTabCustomEntity>> GetTargetsInfoForBrowserInv(string partNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvTargetsTabCustomEntity>.GetResponseAsync("BrowserInv/GetTargetsInfoForBrowserInv/" + partNumber);
                return _browserInvService.GetTargetsInfoForBrowserInv(partNumber);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Takes only the part number, so the route has a single argument segment.
        /// </summary>
        public async Task<IEnumerable<InvSalesQuoteTabCustomEntity>> GetBOMInfoForBrowserInv(string partNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InvSalesQuoteTabCustomEntity>.GetResponseAsync("BrowserInv/GetBOMInfoForBrowserInv/" + partNumber);
                return _browserInvService.GetBOMInfoForBrowserInv(partNumber);
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
