/*
 * Provides async list, lookup, insert, update and delete operations for activity action statuses.
 * Each call is routed either to an ActivityActionsStatus route through ServiceManager when
 * SharedConstants.IsApiAvail is true, or to a local ActivityActionsStatusService otherwise.
 * Entities travel whole on both paths. The write operations return the backend's message text
 * unchanged, and exceptions are caught and thrown again.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.BusinessService.CRM;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.CRM
{
    public class ActivityActionsStatusDB
    {
        /// <summary>
        /// Public, so outside code can reach the service instance the local path uses; each
        /// ActivityActionsStatusDB builds its own in the constructor.
        /// </summary>
        public ActivityActionsStatusService _activityActionsStatusService;
        public ActivityActionsStatusDB()
        {
            _activityActionsStatusService = new ActivityActionsStatusService();
        }

        /// <summary>
        /// The local result is materialized with ToList, so enumeration and any error it raises
        /// happen inside this try block rather than at the caller.
        /// </summary>
        public async Task<IEnumerable<ActivityActionsStatusEntity>> GetActivityActionsStatusList()
        {
            try
            {
                IEnumerable<ActivityActionsStatusEntity> activityActionsStatusEntities;
                // Any value other than true selects the local service.
                if (SharedConstants.IsApiAvail == true)
                {
                    activityActionsStatusEntities = await ServiceManager<ActivityActionsStatusEntity>.GetResponseAsync("ActivityActionsStatus/GetActivityActionsStatusList");
                }
                else
                {
                    activityActionsStatusEntities = _activityActionsStatusService.GetActivityActionsStatusList().ToList();
                }
                return activityActionsStatusEntities;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Posts the whole entity and reads back one entity through the Single variant of the post
        /// call. The list-style name aside, a single status entity is returned.
        /// </summary>
        public async Task<ActivityActionsStatusEntity> GetActivityActionsStatusListByName(ActivityActionsStatusEntity activityActionsStatusEntity)
        {
            try
            {
                ActivityActionsStatusEntity activityActionsStatusEntities;
                if (SharedConstants.IsApiAvail == true)
                {
                    activityActionsStatusEntities = await ServiceManager<ActivityActionsStatusEntity>.PostResponseAsyncSingle<ActivityActionsStatusEntity>("ActivityActionsStatus/GetActivityActionsStatusListByName", activityActionsStatusEntity);
                }
                else
                {
                    // The same entity object is passed to the local service.
                    activityActionsStatusEntities = _activityActionsStatusService.GetActivityActionsStatusListByName(activityActionsStatusEntity);

                }
                return activityActionsStatusEntities;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Returns whatever message text the backend produces. The text is not checked here, so a
        /// failure reported as text does not become an exception.
        /// </summary>
        public async Task<String> InsertActivityActionsStatus(ActivityActionsStatusEntity activityActionsStatusEntity)
        {
            try
            {
                String message;
                if (SharedConstants.IsApiAvail == true)
                {
                    message = await ServiceManager<String>.PostResponseAsync<ActivityActionsStatusEntity>("ActivityActionsStatus/InsertActivityActionsStatus", activityActionsStatusEntity);
                }
                else
                {
                    message = _activityActionsStatusService.InsertActivityActionsStatus(activityActionsStatusEntity);
                }
                return message;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Same routing as the insert method; only the route and the service method differ.
        /// </summary>
        public async Task<String> UpdateActivityActionsStatus(ActivityActionsStatusEntity activityActionsStatusEntity)
        {
            try
            {
                String message;
                if (SharedConstants.IsApiAvail == true)
                {
                    message = await ServiceManager<String>.PostResponseAsync<ActivityActionsStatusEntity>("ActivityActionsStatus/UpdateActivityActionsStatus", activityActionsStatusEntity);
                }
                else
                {
                    message = _activityActionsStatusService.UpdateActivityActionsStatus(activityActionsStatusEntity);
                }
                return message;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Sends the whole entity, not just an identifier, to both the remote route and the local
        /// service.
        /// </summary>
        public async Task<String> DeleteActivityActionsStatus(ActivityActionsStatusEntity activityActionsStatusEntity)
        {
            try
            {
                String message;
                if (SharedConstants.IsApiAvail == true)
                {
                    message = await ServiceManager<String>.PostResponseAsync<ActivityActionsStatusEntity>("ActivityActionsStatus/DeleteActivityActionsStatus", activityActionsStatusEntity);
                }
                else
                {
                    message = _activityActionsStatusService.DeleteActivityActionsStatus(activityActionsStatusEntity);
                }
                return message;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

    }
}
