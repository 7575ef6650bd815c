/*
 * Runs the inventory advanced search and fills its category list. Each call goes through the web
 * API or through a local InvAdvanceSearchService, chosen by SharedConstants.IsApiAvail at call
 * time. For the API path, the sixteen search options are packed into one ArrayList and posted. On
 * the local path they are passed to the service as ordinary typed arguments.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;
using Palladium.BusinessService.Inventory;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.Inventory
{
   public class InvAdvanceSearchDB
    {
       readonly InvAdvanceSearchService _invAdvanceSearchService;

       public InvAdvanceSearchDB()
       {
           _invAdvanceSearchService = new InvAdvanceSearchService();
       }

       public async Task<IEnumerable<string>> GetInvCategoryList()
       {
           try
           {
               IEnumerable<string> categoryList;
               if (SharedConstants.IsApiAvail)
               {
                   categoryList = await ServiceManager<string>.GetResponseAsync(@"InvAdvanceSearch/GetInvCategoryList");
               }
               else
               {
                   // The local path returns the service's sequence as it is, without copying it.
                   categoryList = _invAdvanceSearchService.GetInvCategoryList();
               }
               return categoryList;
           }
           catch (Exception ex)
           {
               throw ex;
           }
       }

       /// <summary>
       /// The flags select the stock filter, which field searchValue is matched against, and which
       /// of the six extra fields apply; how they combine is decided by the API or the service.
       /// </summary>
       public async Task<IEnumerable<InvEntity>> GetInventorySearchData(bool showInactive, bool isInStock, bool isNoStock, bool isAllItems, bool isService, string category, bool isSearchNumber, bool isSearchDesc, bool isSearchBarcode, string searchValue, bool isField1, bool isField2, bool isField3, bool isField4, bool isField5, bool isField6)
       {
           try
           {
               // The elements follow the same order as the method parameters, with showInactive
               // first and isField6 last, sixteen in all. If parameters change, keep this list in
               // the same order.
               ArrayList listdata = new ArrayList
                           {
                              showInactive,
                              isInStock,
                              isNoStock,
                              isAllItems,
                              isService,
                              category,
                              isSearchNumber,
                              isSearchDesc,
                              isSearchBarcode,
                              searchValue,
                              isField1,
                              isField2,
                              isField3,
                              isField4,
                              isField5,
                              isField6
                           };
               IEnumerable<InvEntity> searchData;
               if (SharedConstants.IsApiAvail)
               {
                   // Posts the untyped list and reads back InvEntity rows.
                   searchData = await ServiceManager<InvEntity>.PostResponseAsyncEntity<ArrayList>(@"InvAdvanceSearch/GetInventorySearchData", listdata);
               }
               else
               {
                   searchData = _invAdvanceSearchService.GetInventorySearchData(showInactive, isInStock, isNoStock, isAllItems, isService, category, isSearchNumber, isSearchDesc, isSearchBarcode, searchValue, isField1, isField2, isField3, isField4, isField5, isField6);
               }
               
               return searchData;
           }
           catch (Exception ex)
           {
               throw ex;
           }
       }
    }
}
