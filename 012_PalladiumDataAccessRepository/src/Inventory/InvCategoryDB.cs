/*
 * Handles inventory-category maintenance: deleting a category, saving one through a combined
 * insert-or-update call, reading which users do and do not have access to a category, and fetching
 * trend rows for a customer over a date range. Every method checks SharedConstants.IsApiAvail when
 * called. It then calls either the web API through ServiceManager or the local InvCategoryService
 * created in the constructor. Requests with several values are packed into an ArrayList for the
 * API path, while the local path takes the same values as typed arguments.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.BusinessService.Inventory;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.Inventory
{
    public class InvCategoryDB
    {
        readonly InvCategoryService _invCategoryService;
        public InvCategoryDB()
        {
            _invCategoryService = new InvCategoryService();
        }

        public async Task<string> DeleteInvCategory(string category)
        {
            try
            {
                string status;
                if (SharedConstants.IsApiAvail)
                {
                    // The @ before category is the C# verbatim-identifier prefix, so this is
                    // simply the category parameter appended as the last route segment.
                    status = await ServiceManager<string>.DeleteResponseAsync(@"InvCategory/DeleteInvCategory/" + @category);
                }
                else
                {
                    status = _invCategoryService.DeleteInvCategory(category);
                }
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<DisplayTrendsEntity>> SelectJournalDateForInvCategories(string CustomerName, DateTime startDate, DateTime endDate)
        {
            try
            {
                // The order is customer name, start date, end date; both dates pass through
                // ConvertToUniversalDateFormat before they are posted.
                ArrayList listdata = new ArrayList
                                     {

                                         CustomerName,
                                         CommonFunctions.ConvertToUniversalDateFormat(startDate),
                                         CommonFunctions.ConvertToUniversalDateFormat(endDate)
                                     };
                IEnumerable<DisplayTrendsEntity> journalData;
                if (SharedConstants.IsApiAvail)
                {
                    journalData = await ServiceManager<DisplayTrendsEntity>.PostResponseAsyncEntity<ArrayList>(@"InvCategory/SelectJournalDateForInvCategories", listdata);
                }
                else
                {
                    // The local service receives the raw DateTime values, so the date conversion
                    // above applies only to the API path.
                    journalData = _invCategoryService.SelectJournalDateForInvCategories(CustomerName, startDate, endDate);
                }
                return journalData;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<string>> GetUserNameForInventory(string categoryName)
        {
            try
            {
                 IEnumerable<string> data;
                 if (SharedConstants.IsApiAvail)
                 {
                     // The category name becomes the last segment of the route.
                     data = await ServiceManager<string>.GetResponseAsync(@"InvCategory/GetUserNameForInventory/" + categoryName);
                 }
                 else
                 {
                     data = _invCategoryService.GetUserNameForInventory(categoryName);
                 }
                 return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<string>> GetUserNoAccessListForInventory(string categoryName)
        {
            try
            {
                IEnumerable<string> data;
                if (SharedConstants.IsApiAvail)
                {
                    data = await ServiceManager<string>.GetResponseAsync(@"InvCategory/GetUserNoAccessListForInventory/" + categoryName);
                }
                else
                {
                    // The no-access list is copied with ToList on the local path, while
                    // GetUserNameForInventory returns the service sequence uncopied.
                    data = _invCategoryService.GetUserNoAccessListForInventory(categoryName).ToList();                  
                }
                return data;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> InsertUpdateInvCategory( InvCategorySaveEntity invCategorySaveEntity)
        {
            try
            {
                string status;
                if (SharedConstants.IsApiAvail)
                {
                    // A single route covers both insert and update; the whole save entity is
                    // posted as it is.
                    status = await ServiceManager<string>.PostResponseAsync<InvCategorySaveEntity>(@"InvCategory/InsertUpdateInvCategory", invCategorySaveEntity);
                }
                else
                {
                    status = _invCategoryService.InsertUpdateInvCategory(invCategorySaveEntity);
                }
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
