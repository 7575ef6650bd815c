/*
 * Fronts customer category data for receivables. It lists categories and users, deletes a category
 * or its security rows, inserts and updates categories and security entries, and reads tax codes,
 * discount matrix rows and journal trends. Every method reads SharedConstants.IsApiAvail on each
 * call. When the flag is true, the request goes over HTTP through a ServiceManager helper on a
 * route under "CustomerCategories/". Otherwise the same operation runs in process on the
 * CustomerCategoriesService the constructor creates. That service is the only state the class
 * holds, so no method needs another to have been called first.
 */
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public class CustomerCategoriesDB
    {
        /// <summary>
        /// Set once in the constructor and used only on the local branch of each method; the API
        /// branches never touch it.
        /// </summary>
        private readonly CustomerCategoriesService _customerCategoriesService;

        public CustomerCategoriesDB()
        {
            _customerCategoriesService = new CustomerCategoriesService();
        }

        public async Task<IEnumerable<CustomerCategoriesEntity>> GetCustomerCategories(bool IsActive)
        {
            try
            {
                IEnumerable<CustomerCategoriesEntity> obsColle;
                // The flag is read per call, not cached, so changing it at run time moves the next
                // call between HTTP and local without recreating this object.
                if (SharedConstants.IsApiAvail)
                {
                    // The bool is appended using its default text, so IsActive = true gives the
                    // route "CustomerCategories/GetCustomerCategories/True".
                    obsColle = await ServiceManager<CustomerCategoriesEntity>.GetResponseAsync("CustomerCategories/GetCustomerCategories/" + IsActive);
                }
                else
                {
                    // ToList enumerates the service's sequence here, inside the try, rather than
                    // later in the caller. No await runs on this path, so the returned task is
                    // already complete.
                    obsColle = _customerCategoriesService.GetCustomerCategories(IsActive).ToList();
                }
                return obsColle;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<IEnumerable<string>> GetUserList()
        {
            try
            {
                IEnumerable<string> obsColle;
                if (SharedConstants.IsApiAvail)
                {
                    // No route parameter is sent, so the API returns the whole user list; the
                    // local branch also calls the service with no argument.
                    obsColle = await ServiceManager<string>.GetResponseAsync("CustomerCategories/GetUserList");
                }
                else
                {
                    obsColle = _customerCategoriesService.GetUserList().ToList();
                }
                return obsColle;
            }
            catch (Exception Ex) { throw Ex; }
        }
        /// <summary>
        /// The category name is escaped into the route, so the API path receives it as a single URL
        /// segment.
        /// </summary>
        public async Task<string> DeleteCategory(string categoryName)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // For example, a name "A/B" is sent as "A%2FB", so the slash stays inside one
                    // segment instead of adding a level to the path.
                    result = await ServiceManager<String>.GetResponseResultStringAsync("CustomerCategories/DeleteCategory/" + Uri.EscapeDataString(categoryName));
                }
                else
                {
                    // The local service gets the raw, unescaped name, because no URL is built on
                    // this path.
                    result = _customerCategoriesService.DeleteCategory(categoryName);
                }
                return result;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<string> DeleteCustomerCatSec(string categoryName)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // Escaped the same way as DeleteCategory before it joins the
                    // DeleteCustomerCatSec route, so a name with spaces or slashes still arrives
                    // as one segment.
                    result = await ServiceManager<String>.GetResponseResultStringAsync("CustomerCategories/DeleteCustomerCatSec/" + Uri.EscapeDataString(categoryName));
                }
                else
                {
                    result = _customerCategoriesService.DeleteCustomerCatSec(categoryName);
                }
                return result;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<string> InsertToCustomerCat(CustomerCategoriesEntity customerCategoriesEntity)
        {
            try
            {
                // The entity is wrapped in a one-element ArrayList for the POST body. The list is
                // built on both paths, but only the API branch uses it; the local service takes
                // the entity itself.
                ArrayList objCollection = new ArrayList();
                objCollection.Add(customerCategoriesEntity);
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // The string the endpoint returns is handed back unchanged as the method's
                    // result.
                    result = await ServiceManager<string>.PostResponseAsync<ArrayList>("CustomerCategories/InsertToCustomerCat", objCollection);
                }
                else
                {
                    result = _customerCategoriesService.InsertToCustomerCat(customerCategoriesEntity);
                }
                return result;
            }
            catch (Exception ex) { throw ex; }
        }

        public async Task<string> UpdateCustomerCategories(CustomerCategoriesEntity customerCategoriesEntity)
        {
            try
            {
                // This uses the same one-element wrapping as InsertToCustomerCat. Below, the
                // ArrayList type argument of PostResponseAsync is inferred rather than written
                // out.
                ArrayList objCollection = new ArrayList();
                objCollection.Add(customerCategoriesEntity);
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.PostResponseAsync("CustomerCategories/UpdateCustomerCategories", objCollection);
                }
                else
                {
                    result = _customerCategoriesService.UpdateCustomerCategories(customerCategoriesEntity);
                }
                return result;
            }
            catch (Exception ex) { throw ex; }
        }

        public async Task<IEnumerable<TaxCodeEntity>> GetTexCodesWithDescription()
        {
            try
            {
                IEnumerable<TaxCodeEntity> obsColle;
                if (SharedConstants.IsApiAvail)
                {
                    obsColle = await ServiceManager<TaxCodeEntity>.GetResponseAsync("CustomerCategories/GetTexCodesWithDescription");
                }
                else
                {
                    // The service's result is returned without ToList. Any deferred query behind
                    // it therefore runs when the caller enumerates it, outside this try.
                    obsColle = _customerCategoriesService.GetTexCodesWithDescription();
                }
                return obsColle;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<string> InsertToDiscountMatrix(string categoryName)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // The category name is appended directly as the last route segment, and the
                    // reply is read as plain text with GetResponseString.
                    result = await ServiceManager<string>.GetResponseString("CustomerCategories/InsertToDiscountMatrix/" + categoryName);
                }
                else
                {
                    result = _customerCategoriesService.InsertToDiscountMatrix(categoryName);
                }
                return result;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<string> InsertToCustomerCatSec(IEnumerable<CustomerCatSecEntity> customerCatSecEntity)
        {
            try
            {
                ArrayList objCollection = new ArrayList();
                // The whole collection goes in as a single element. For example, three
                // CustomerCatSecEntity rows still give objCollection.Count == 1, with that one
                // item holding the sequence.
                objCollection.Add(customerCatSecEntity);
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<string>.PostResponseAsync<ArrayList>("CustomerCategories/InsertToCustomerCatSec", objCollection);
                }
                else
                {
                    // The local branch passes the sequence straight to the service without
                    // wrapping it.
                    result = _customerCategoriesService.InsertToCustomerCatSec(customerCatSecEntity);
                }
                return result;
            }
            catch (Exception ex) { throw ex; }
        }

        public async Task<CustomerCategoriesEntity> GetCustomerCat(string categoryName)
        {
            try
            {
                CustomerCategoriesEntity CustomerCategoriesEntity;
                if (SharedConstants.IsApiAvail)
                {
                    // GetSingleResponseAsync reads one CustomerCategoriesEntity rather than a
                    // sequence, and the category name forms the last route segment.
                    CustomerCategoriesEntity = await ServiceManager<CustomerCategoriesEntity>.GetSingleResponseAsync("CustomerCategories/GetCustomerCat/" + categoryName);
                }
                else
                {
                    CustomerCategoriesEntity = _customerCategoriesService.GetCustomerCat(categoryName);
                }
                return CustomerCategoriesEntity;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<IEnumerable<string>> GetUserName(string categoryName)
        {
            try
            {
                IEnumerable<String> lstUserLevelList;
                if (SharedConstants.IsApiAvail)
                {
                    lstUserLevelList = await ServiceManager<string>.GetResponseAsync("CustomerCategories/GetUserName/" + categoryName);
                }
                else
                {
                    // The local result is returned as the service produced it, without ToList,
                    // unlike GetUserNoAccessList below.
                    lstUserLevelList = _customerCategoriesService.GetUserName(categoryName);
                }
                return lstUserLevelList;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<IEnumerable<string>> GetUserNoAccessList(string categoryName)
        {
            try
            {
                IEnumerable<string> obsColle;
                if (SharedConstants.IsApiAvail)
                {
                    obsColle = await ServiceManager<string>.GetResponseAsync("CustomerCategories/GetUserNoAccessList/" + categoryName);
                }
                else
                {
                    // Materialised with ToList so the returned sequence is already complete when
                    // the task finishes.
                    obsColle = _customerCategoriesService.GetUserNoAccessList(categoryName).ToList();
                }
                return obsColle;
            }
            catch (Exception Ex) { throw Ex; }
        }

        public async Task<IEnumerable<DisplayTrendsEntity>> SelectJournalDateForCustCategories(string CustomerName, DateTime startDate, DateTime endDate)
        {
            try
            {
                // The arguments travel by position: customer name, then the start date, then the
                // end date, each date converted by ConvertToUniversalDateFormat. Reordering them
                // changes what each position of the posted body holds.
                ArrayList objCollection = new ArrayList() { CustomerName, CommonFunctions.ConvertToUniversalDateFormat(startDate), CommonFunctions.ConvertToUniversalDateFormat(endDate) };
                IEnumerable<DisplayTrendsEntity> obsJournalEntries;
                if (SharedConstants.IsApiAvail)
                {
                    // PostResponseAsyncEntity posts the list and reads back a sequence of
                    // DisplayTrendsEntity.
                    obsJournalEntries = await ServiceManager<DisplayTrendsEntity>.PostResponseAsyncEntity<ArrayList>("CustomerCategories/SelectJournalDateForCustCategories", objCollection);
                }
                else
                {
                    // The local service receives the original DateTime values, not the formatted
                    // copies stored in objCollection.
                    obsJournalEntries = _customerCategoriesService.SelectJournalDateForCustCategories(CustomerName, startDate, endDate);
                }
                return obsJournalEntries;
            }
            catch (Exception Ex) { throw Ex; }
        }
    }
}
