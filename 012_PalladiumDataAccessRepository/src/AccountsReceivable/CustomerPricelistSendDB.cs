/*
 * Fetches price-list names, the customers a price list can be sent to, price lists by date, the
 * customers for e-mail, a price-based ID and price-list report rows. Every call takes the same
 * fork: when SharedConstants.IsApiAvail is true it goes to a CustomerPricelistSend route through
 * ServiceManager, otherwise to the CustomerPricelistSendService built in the constructor. Lookups
 * with one argument put it in the URL path. Queries with several arguments post an ArrayList whose
 * positions follow the method's parameter order.
 */
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    /// <summary>
    /// Derives from BaseEntity, but none of the methods shown here uses members inherited from it.
    /// </summary>
    public class CustomerPricelistSendDB : BaseEntity
    {
        /// <summary>
        /// Each instance of this class builds its own service object in the constructor. That
        /// object is used only on calls made while the API flag is false.
        /// </summary>
        CustomerPricelistSendService _customerPricelistSendService;

        public CustomerPricelistSendDB()
        {
            _customerPricelistSendService = new CustomerPricelistSendService();
        }

        public async Task<IEnumerable<string>> GetPricelists()
        {
            try
            {
                // The flag is read on every call rather than once at construction, so a change to
                // SharedConstants.IsApiAvail takes effect on the next call made through the same
                // instance.
                if (SharedConstants.IsApiAvail)
                {
                    // GetResponseAsync is the collection form of ServiceManager's GET, matching
                    // the IEnumerable<string> this method returns.
                    return await ServiceManager<string>.GetResponseAsync("CustomerPricelistSend/GetPriceLists");
                }

                // On this branch no await is reached, so the async method runs the service call
                // synchronously and returns a task that has already completed with the result.
                return _customerPricelistSendService.GetPricelists();
            }
            catch (Exception ex)
            {
                // The catch only rethrows. No fallback value replaces a failure from either
                // branch, so callers must handle the exception themselves.
                throw ex;
            }
        }

        public async Task<IEnumerable<CustomerEntity>> SearchCustomerForPricelistsSend(bool isCheckedInActive, string searchText, string selectedPricelist)
        {
            try
            {
                // Indexes 0, 1 and 2 hold isCheckedInActive, searchText and selectedPricelist. The
                // list carries no names, so moving an Add call changes which value sits at which
                // index of the posted body.
                ArrayList arrayList = new ArrayList();

                arrayList.Add(isCheckedInActive);
                arrayList.Add(searchText);
                arrayList.Add(selectedPricelist);
                if (SharedConstants.IsApiAvail)
                {
                    // PostResponseAsyncEntity is the POST form used here because the result is a
                    // collection of CustomerEntity rows rather than a single string.
                    return await ServiceManager<CustomerEntity>.PostResponseAsyncEntity<ArrayList>("CustomerPricelistSend/SearchCustomerForPricelistsSend", arrayList);
                }

                return _customerPricelistSendService.SearchCustomerForPricelistsSend(isCheckedInActive, searchText, selectedPricelist);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<PriceListsByDateEntity>> GetPricelistsByDate(string selectedPricelists)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The value is appended without encoding. For example, "Retail" gives
                    // "CustomerPricelistSend/GetPricelistsByDate/Retail", and a value containing
                    // '/' would become several path segments.
                    return await ServiceManager<PriceListsByDateEntity>.GetResponseAsync("CustomerPricelistSend/GetPricelistsByDate/" + selectedPricelists);
                }

                return _customerPricelistSendService.GetPricelistsByDate(selectedPricelists);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<CustomerEntity>> GetCustomerListForEmail()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<CustomerEntity>.GetResponseAsync("CustomerPricelistSend/GetCustomerListForEmail");
                }

                return _customerPricelistSendService.GetCustomerListForEmail();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> GetPriceBasedID(string pricelist, string priceListStartDate, string priceListEndDate)
        {
            try
            {
                // The start and end dates stay strings, and nothing here parses or checks them
                // before they are sent. They sit at indexes 1 and 2, after the price list name at
                // index 0.
                ArrayList arrayList = new ArrayList();

                arrayList.Add(pricelist);
                arrayList.Add(priceListStartDate);
                arrayList.Add(priceListEndDate);
                if (SharedConstants.IsApiAvail)
                {
                    // PostResponseAsync returns the response as a single string, unlike the
                    // collection posts in the other methods.
                    return await ServiceManager<string>.PostResponseAsync<ArrayList>("CustomerPricelistSend/GetPriceBasedID", arrayList);
                }

                return _customerPricelistSendService.GetPriceBasedID(pricelist, priceListStartDate, priceListEndDate);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        public async Task<IEnumerable<InvEntity>> GetPriceListReportData(string customerName, string pricelist, string uidPriceBasedID, bool isCheckedIncludeZeroPrices)
        {
            try
            {
                // Four positions are used: customerName, pricelist, uidPriceBasedID, then the
                // boolean isCheckedIncludeZeroPrices at index 3.
                ArrayList arrayList = new ArrayList();

                arrayList.Add(customerName);
                arrayList.Add(pricelist);
                arrayList.Add(uidPriceBasedID);
                arrayList.Add(isCheckedIncludeZeroPrices);
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<InvEntity>.PostResponseAsyncEntity<ArrayList>("CustomerPricelistSend/GetPriceListReportData", arrayList);
                }

                // The local branch gets the same four values as direct arguments instead of the
                // packed list.
                return _customerPricelistSendService.GetPriceListReportData(customerName, pricelist, uidPriceBasedID, isCheckedIncludeZeroPrices);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


    }
}
