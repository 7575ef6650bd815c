/*
 * Gives callers a single entry point for reading and changing activity priorities. Each call goes
 * either to the ActivityActionsPrority API through ServiceManager or to a local
 * CRMPriorityListsService, depending on SharedConstants.IsApiAvail at the time of the call. The
 * three write methods post the whole entity and pass back whatever string the API or service
 * returns, unchanged.
 */
using Palladium.BusinessService.CRM;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.CRM
{
    public class CRMPriorityListsDB
    {
        /// <summary>
        /// Public and assigned in the constructor; only the local branch of each method uses it.
        /// </summary>
        public CRMPriorityListsService _cRMPriorityListsService;
        public CRMPriorityListsDB()
        {
            _cRMPriorityListsService = new CRMPriorityListsService();
        }

        /// <summary>
        /// Reads all priorities; the local result is copied to a list so enumeration happens inside
        /// the try.
        /// </summary>
        public async Task<IEnumerable<ActivityPriorityEntity>> GetActivityProrityList()
        {
            try
            {
                IEnumerable<ActivityPriorityEntity> activityPriorityEntityList;

                if (SharedConstants.IsApiAvail)
                {
                    activityPriorityEntityList = await ServiceManager<ActivityPriorityEntity>.GetResponseAsync("ActivityActionsPrority/GetActivityProrityList");
                }
                else
                {
                    activityPriorityEntityList = _cRMPriorityListsService.GetActivityProrityList().ToList();
                }

                return activityPriorityEntityList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Insert, update and delete share one shape: the same entity goes to the matching route or
        /// service method. The returned string is not inspected here, so its meaning is left to the
        /// caller.
        /// </summary>
        public async Task<string> InsertActivityPriority(ActivityPriorityEntity activityPriorityEntity)
        {
            try
            {
                string ret;
                if (SharedConstants.IsApiAvail)
                {
                    ret = await ServiceManager<string>.PostResponseAsync("ActivityActionsPrority/InsertActivityPriority", activityPriorityEntity);
                }
                else
                {
                    ret = _cRMPriorityListsService.InsertActivityPriority(activityPriorityEntity);

                }

                return ret;
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        public async Task<string> UpdateActivityPriority(ActivityPriorityEntity activityPriorityEntity)
        {
            try
            {
                string ret;
                if (SharedConstants.IsApiAvail)
                {
                    ret = await ServiceManager<string>.PostResponseAsync("ActivityActionsPrority/UpdateActivityPriority", activityPriorityEntity);
                }
                else
                {
                    ret = _cRMPriorityListsService.UpdateActivityPriority(activityPriorityEntity);

                }

                return ret;
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        /// <summary>
        /// Delete receives the full entity, not just a key, on both paths.
        /// </summary>
        public async Task<string> DeleteActivityPriority(ActivityPriorityEntity activityPriorityEntity)
        {
            try
            {
                string ret;
                if (SharedConstants.IsApiAvail)
                {
                    ret = await ServiceManager<string>.PostResponseAsync("ActivityActionsPrority/DeleteActivityPriority", activityPriorityEntity);
                }
                else
                {
                    ret = _cRMPriorityListsService.DeleteActivityPriority(activityPriorityEntity);

                }

                return ret;
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

    }
}
