/*
 * Fetches the list of SO reasons from the remote API through ServiceManager when
 * SharedConstants.IsApiAvail is set, and otherwise from a BackOrdersService created with each
 * instance.
 */
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public class BackOrdersDB : BaseEntity
    {
        private readonly BackOrdersService _backOrdersService;

        public BackOrdersDB()
        {
            _backOrdersService = new BackOrdersService();
        }

        public async Task<IEnumerable<string>> GetSOReasons()
        {
            IEnumerable<string> getSOReasons;

            // The flag is read on every call, so one instance can switch between the remote and
            // the local source.
            if (SharedConstants.IsApiAvail)
                getSOReasons = await ServiceManager<string>.GetResponseAsync("BackOrders/GetSOReasons");
            else
                getSOReasons = _backOrdersService.GetSOReasons();

            return getSOReasons;
        }
    }
}
