/*
 * Loads and changes cash-guard settings and the users they can apply to, sending each call either
 * to TenderTypes API routes through ServiceManager or to an in-process CashGuardSettingService
 * when SharedConstants.IsApiAvail is false. Reads use GET routes, and the user-list read appends
 * its id to the route. Delete, insert and update post their argument and return the string reply.
 * The service field, created in the constructor, is the only shared state and is used only on the
 * local path.
 */
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Entities.ControlPanel;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class CashGuardSettingDB
    {
       private CashGuardSettingService _cashGuardSettingService;
        public CashGuardSettingDB()
        {
            _cashGuardSettingService = new CashGuardSettingService();
        }
        public async Task<IEnumerable<CashGuardSettingEntity>> GetCashGuardSettingsList()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<CashGuardSettingEntity>.GetResponseAsync("TenderTypes/GetCashGuardSettingsList");
                }
                else
                {
                    // The local list is copied with ToList, so the caller gets a materialised List
                    // rather than the service's own sequence.
                    return _cashGuardSettingService.GetCashGuardSettingsList().ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<CashGuardSettingEntity> GetCashGuardSettingsListByUserName(string userName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<CashGuardSettingEntity>.GetSingleResponseAsync("TenderTypes/GetCashGuardSettingsListByUserName");
                }
                else
                {
                    // The local lookup is filtered by userName and yields a single setting rather
                    // than a list.
                    return _cashGuardSettingService.GetCashGuardSettingsListByUserName(userName);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<UserEntity>> GetUserListForCashGuard(long id)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The long id is concatenated into the route. For example, id 42 gives
                    // TenderTypes/GetUserListForCashGuard/42.
                    return await ServiceManager<UserEntity>.GetResponseAsync("TenderTypes/GetUserListForCashGuard/" +id);
                }
                else
                {
                    return _cashGuardSettingService.GetUserListForCashGuard(id).ToList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> DeleteCashGuardSetting(long id)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Here the id travels in the request body rather than the route.
                    // ServiceManager is typed on string, matching the string result that the
                    // service path returns.
                    return await ServiceManager<string>.PostResponseAsync<long>("TenderTypes/DeleteCashGuardSetting", id);
                }
                else
                {
                    return _cashGuardSettingService.DeleteCashGuardSetting(id);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> InsertCashGuardSetting(CashGuardSettingEntity cashGuardEntity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Insert and update post the whole entity, with the body type named
                    // explicitly, and return the string reply; they differ only in route and
                    // service call.
                    return await ServiceManager<string>.PostResponseAsync<CashGuardSettingEntity>("TenderTypes/InsertCashGuardSetting", cashGuardEntity);
                }
                else
                {
                    return _cashGuardSettingService.InsertCashGuardSetting(cashGuardEntity);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<string> UpdateCashGuardSetting(CashGuardSettingEntity cashGuardEntity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsync<CashGuardSettingEntity>("TenderTypes/UpdateCashGuardSetting", cashGuardEntity);
                }
                else
                {
                    // The local update returns the service's string as is, so callers of either
                    // path read the same kind of result.
                    return _cashGuardSettingService.UpdateCashGuardSetting(cashGuardEntity);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
       
    }
}
