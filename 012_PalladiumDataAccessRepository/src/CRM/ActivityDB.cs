/*
 * Provides async operations for activities: listing, lookup by entity, insert, update and delete,
 * plus queries by group and by user and a check for whether an activity is in use. Each call
 * chooses a backend from SharedConstants.IsApiAvail, going to a route through ServiceManager when
 * it is true and to a local ActivityService otherwise. The group, user and in-use operations use
 * routes under ActivityGroup, while the rest use routes under Activity. Local list results are
 * materialized with ToList before returning.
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
    public class ActivityDB
    {
        /// <summary>
        /// Private, unlike the service fields in the other CRM classes, so only this class drives
        /// the local service.
        /// </summary>
        private ActivityService _activityService;
        public ActivityDB()
        {
            _activityService = new ActivityService();
        }

        /// <summary>
        /// ToList runs the local query inside the try block, so errors raised while enumerating
        /// surface here.
        /// </summary>
        public async Task<IEnumerable<ActivityEntity>> GetActivityList()
        {
            try
            {
                IEnumerable<ActivityEntity> activityEntities;
                // Any value other than true selects the local service.
                if (SharedConstants.IsApiAvail == true)
                {
                    activityEntities = await ServiceManager<ActivityEntity>.GetResponseAsync("Activity/GetActivityList");
                }
                else
                {
                    activityEntities = _activityService.GetActivityList().ToList();
                }
                return activityEntities;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Posts the entity and receives a single entity through the Single variant of the post
        /// call; locally the same object is handed to the service.
        /// </summary>
        public async Task<ActivityEntity> GetActivityListByName(ActivityEntity activityEntity)
        {
            try
            {
                ActivityEntity activityEntities;
                if (SharedConstants.IsApiAvail == true)
                {
                    activityEntities = await ServiceManager<ActivityEntity>.PostResponseAsyncSingle<ActivityEntity>("Activity/GetActivityListByName", activityEntity);
                }
                else
                {
                    activityEntities = _activityService.GetActivityListByName(activityEntity);
                }
                return activityEntities;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// The returned message is passed through unchanged from either backend.
        /// </summary>
        public async Task<String> InsertActivity(ActivityEntity activityEntity)
        {
            try
            {
                String message;
                if (SharedConstants.IsApiAvail == true)
                {
                    message = await ServiceManager<String>.PostResponseAsync<ActivityEntity>("Activity/InsertActivity", activityEntity);
                }
                else
                {
                    message = _activityService.InsertActivity(activityEntity);   
                }
                return message;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<String> UpdateActivity(ActivityEntity activityEntity)
        {
            try
            {
                String message;
                if (SharedConstants.IsApiAvail == true)
                {
                    message = await ServiceManager<String>.PostResponseAsync<ActivityEntity>("Activity/UpdateActivity", activityEntity);
                }
                else
                {
                    message = _activityService.UpdateActivity(activityEntity);
                }
                return message;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Sends the whole entity for deletion on both paths.
        /// </summary>
        public async Task<String> DeleteActivity(ActivityEntity activityEntity)
        {
            try
            {
                String message;
                if (SharedConstants.IsApiAvail == true)
                {
                    message = await ServiceManager<String>.PostResponseAsync<ActivityEntity>("Activity/DeleteActivity", activityEntity);
                }
                else
                {
                    message = _activityService.DeleteActivity(activityEntity);
                }
                return message;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// On the remote path the group name is appended to the URL under ActivityGroup rather than
        /// Activity; for "Calls" the request is ActivityGroup/GetActivityListByGroupName/Calls. The
        /// local result is materialized with ToList.
        /// </summary>
        public async Task<IEnumerable<ActivityEntity>> GetActivityListByGroupName(String activityGroupName)
        {
            try
            {
                IEnumerable<ActivityEntity> activityEntity;
                if(SharedConstants.IsApiAvail == true)
                {
                    activityEntity = await ServiceManager<ActivityEntity>.GetResponseAsync("ActivityGroup/GetActivityListByGroupName/" + activityGroupName);
                }
                else
                {
                    activityEntity = _activityService.GetActivityListByGroupName(activityGroupName).ToList();
                }
                
                return activityEntity;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

       /// <summary>
       /// isAdmin comes first in the URL and is rendered by bool.ToString, so (false, "user1")
       /// requests ActivityGroup/GetActivityListbyUser/False/user1.
       /// </summary>
       public async Task<IEnumerable<ActivityEntity>> GetActivityListbyUser(bool isAdmin, String userName)
        {
            try
            {
                IEnumerable<ActivityEntity> activityList;
                if (SharedConstants.IsApiAvail == true)
                {
                    activityList = await ServiceManager<ActivityEntity>.GetResponseAsync("ActivityGroup/GetActivityListbyUser/" + isAdmin.ToString() + "/" + userName);
                }
                else
                {
                    activityList = _activityService.GetActivityListbyUser(isAdmin, userName).ToList();
                }
                
                return activityList;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Packs the two names into an ArrayList, activity first and group second. It uses the
        /// Single variant of the post call for its string result, whereas the insert, update and
        /// delete methods use PostResponseAsync.
        /// </summary>
        public async Task<String> CheckIsActivityinUse(String activityName, String activityGroupName)
        {
            try
            {
                ArrayList valuePair = new ArrayList()
                {
                    activityName, activityGroupName
                };
                String message;
                if (SharedConstants.IsApiAvail == true)
                {
                    message = await ServiceManager<String>.PostResponseAsyncSingle<ArrayList>("ActivityGroup/CheckIsActivityinUse", valuePair);
                }
                else
                {
                    // Locally the two names are passed as separate arguments rather than as the
                    // list.
                    message = _activityService.CheckIsActivityinUse(activityName, activityGroupName);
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
