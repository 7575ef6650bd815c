/*
 * Answers price-check lookups for a part, barcode or customer, such as catalog counts, prices,
 * stock, descriptions, related vendor items and image counts. Each method reads
 * SharedConstants.IsApiAvail on every call. When it is true, the arguments go to ServiceManager
 * under a route string; when it is false, the PriceCheckService built in the constructor is called
 * with the same arguments. The ServiceManager call follows the result shape:
 * PostResponseAsyncEntity for lists, PostResponseAsyncSingle for one entity, PostResponseAsync for
 * a string, and the Int variants for counts. Exceptions from either path are rethrown unchanged.
 */
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;
using Palladium.BusinessService;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Common;
using System;

namespace Palladium.DataAccess.Repository
{
    public class PriceCheckDB
    { 
        /// <summary>
        /// Created once per PriceCheckDB instance and used only on the branches where IsApiAvail is
        /// false.
        /// </summary>
        private readonly PriceCheckService _priceCheckService;

        public PriceCheckDB()
        {
            _priceCheckService = new PriceCheckService();
        }

        /// <summary>
        /// Get Inventory Catalog Count
        /// </summary>
        /// <param name="partNumber"></param>
        /// <param name="userName"></param>
        /// <returns>int</returns>
        public async Task<int> GetInvCatSecCount(string partNumber, string userName)
        {
            try
            {
                // The list carries partNumber then userName in that order, and reordering it
                // changes what is posted; the in-process branch takes the same two values as
                // ordinary arguments.
                var arrayList = new ArrayList { partNumber, userName };

                return SharedConstants.IsApiAvail
                   ? await ServiceManager<InvCatEntity> //EntityGeneric here will not have the business entity, this is just to resolve the EntityGeneric requirement of the service.
                      .PostResponseAsyncInt("PriceCheck/GetInvCatSecCount", arrayList)
                    : _priceCheckService.GetInvCatSecCount(partNumber, userName);
            }
            catch (Exception)
            {
                throw;
            }

        }

        /// <summary>
        /// Returns one CustomerEntity. The posted branch wraps customerName in a one-element list
        /// and asks PostResponseAsyncSingle for a single object rather than a collection.
        /// </summary>
        public async Task<CustomerEntity> GetCustomerData(string customerName)
        {
            try
            {
                var arrayList = new ArrayList { customerName};

                return SharedConstants.IsApiAvail
                   ? await ServiceManager<CustomerEntity>.PostResponseAsyncSingle("PriceCheck/GetCustomerData", arrayList)
                    : _priceCheckService.GetCustomerData(customerName);
            }
            catch (Exception)
            {
                throw;
            }

        }

        /// <summary>
        /// Get cusotmerPricelist
        /// </summary>
        /// <param name="customerName"></param>
        /// <returns></returns>
        public async Task<string> GetCustomerPricelist(string customerName)
        {
            try
            {
                var arrayList = new ArrayList { customerName };

                // Both branches yield a string, so the posted call uses PostResponseAsync rather
                // than the entity variants, even though the type argument is CustomerEntity.
                return SharedConstants.IsApiAvail
                   ? await ServiceManager<CustomerEntity>.PostResponseAsync("PriceCheck/GetCustomerPricelist", arrayList)
                    : _priceCheckService.GetCustomerPricelist(customerName);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Get Inventory Price Data
        /// </summary>
        /// <param name="partNumber"></param>
        /// <param name="priceList"></param>
        /// <param name="isCustomerPricelist"></param>
        /// <param name="sessionDate"></param>
        /// <returns></returns>
        public async Task<IEnumerable<InvPriceEntity>> GetInventoryPriceData(string partNumber, string priceList, bool isCustomerPricelist, DateTime sessionDate)
        {
            try
            {
                // Four values are posted in parameter order, with sessionDate included as a raw
                // DateTime. SalesDocPickerDB, by contrast, converts its dates with
                // ConvertToUniversalDateFormat before posting.
                var arrayList = new ArrayList { partNumber, priceList, isCustomerPricelist, sessionDate };

                // With the flag false, the service's sequence is returned as is, without the
                // ToList used in DeliveryPickerDB. If that sequence is lazy, its work runs when
                // the caller enumerates it, outside this try block.
                return SharedConstants.IsApiAvail
                   ? await ServiceManager<InvPriceEntity>.PostResponseAsyncEntity("PriceCheck/GetInventoryPriceData", arrayList)
                    : _priceCheckService.GetInventoryPriceData(partNumber, priceList, isCustomerPricelist, sessionDate);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Get Inventory Stock Data
        /// </summary>
        /// <param name="partNumber"></param>
        /// <param name="userName"></param>
        /// <returns></returns>
        public async Task<IEnumerable<InvExtEntity>> GetInventoryStockData(string partNumber, string userName)
        {
            try
            {
                var arrayList = new ArrayList { partNumber, userName };

                return SharedConstants.IsApiAvail
                   ? await ServiceManager<InvExtEntity>.PostResponseAsyncEntity("PriceCheck/GetInventoryStockData", arrayList)
                    : _priceCheckService.GetInventoryStockData(partNumber, userName);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Get Inventory Description
        /// </summary>
        /// <param name="partNumber"></param>
        /// <returns></returns>
        public async Task<string> GetInventoryDescription(string partNumber)
        {
            try
            {
                var arrayList = new ArrayList { partNumber };

                return SharedConstants.IsApiAvail
                   ? await ServiceManager<InvEntity>.PostResponseAsync("PriceCheck/GetInventoryDescription", arrayList)
                    : _priceCheckService.GetInventoryDescription(partNumber);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Looks up one InvEntity by barcode. The barcode is the only posted argument, and the
        /// in-process branch passes it straight to the service.
        /// </summary>
        public async Task<InvEntity> GetInventoryFromBarcode(string barcode)
        {
            try
            {
                var arrayList = new ArrayList { barcode };

                return SharedConstants.IsApiAvail
                   ? await ServiceManager<InvEntity>.PostResponseAsyncSingle("PriceCheck/GetInventoryFromBarcode", arrayList)
                    : _priceCheckService.GetInventoryFromBarcode(barcode);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Get Related Company Inv
        /// </summary>
        /// <param name="partNumber"></param>
        /// <returns></returns>
        public async Task<IEnumerable<InvVendorEntity>> GetRelatedCompanyInv(string partNumber)
        {
            try
            {
                var arrayList = new ArrayList { partNumber };

                return SharedConstants.IsApiAvail
                   ? await ServiceManager<InvVendorEntity>.PostResponseAsyncEntity("PriceCheck/GetRelatedCompanyInv", arrayList)
                    : _priceCheckService.GetRelatedCompanyInv(partNumber);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// get image count by part
        /// </summary>
        /// <param name="part"></param>
        /// <returns></returns>
        public async Task<int> GetImageCount(string part)
        {
            try
            {
                // Unlike the posted methods, the part is appended as is to a route under the Sales
                // prefix. For example, part "A100" yields "Sales/GetImageCount/A100", and a null
                // part yields "Sales/GetImageCount/" because string concatenation treats null as
                // empty.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.GetResponseResultIntAsync("Sales/GetImageCount/" + part)
                    : _priceCheckService.GetImageCount(part);
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
