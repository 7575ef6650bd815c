/*
 * Returns PurchasesCopySOSearchGetEntity results for a PurchasesCopySOSearchSetEntity criteria
 * object. When SharedConstants.IsApiAvail is true, the whole criteria object is posted through
 * ServiceManager. Because the type argument is itself an IEnumerable, PostResponseAsyncSingle
 * yields the entire list as one value. Otherwise the PurchasesCopySOService built in the
 * constructor runs the search in-process. Exceptions are rethrown unchanged.
 */
using System.Threading.Tasks;
using System.Collections;
using System.Collections.Generic;
using Palladium.BusinessService;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Common;
using System;

namespace Palladium.DataAccess.Repository
{
    public class PurchasesCopySODB
    {
        private readonly PurchasesCopySOService _purchasesCopySOService;

        public PurchasesCopySODB()
        {
             _purchasesCopySOService = new PurchasesCopySOService();  
        }

        public async Task<IEnumerable<PurchasesCopySOSearchGetEntity>> GetPurchasesCopySOSearch(PurchasesCopySOSearchSetEntity purchasesCopySOSearchSetEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<IEnumerable<PurchasesCopySOSearchGetEntity>>.PostResponseAsyncSingle("Province/GetAllProvinces", purchasesCopySOSearchSetEntity)
                    : _purchasesCopySOService.GetPurchasesCopySOSearch(purchasesCopySOSearchSetEntity);
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
