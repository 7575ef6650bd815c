/*
 * Sends activity-status lookups and changes either to a remote service under ActivityStatus/ or to
 * an in-process ActivityStatusService, checking SharedConstants.IsApiAvail on each call. Every
 * method awaits a ServiceManager call on the remote branch, or calls the service method of
 * matching purpose synchronously on the local one, and returns the result as it came. Exceptions
 * from either branch are thrown again to the caller.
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
    public class ActivityStatusDB
    {
        /// <summary>
        /// This field is public, so code holding an instance can reach or replace the local service
        /// directly; the constructor always assigns a fresh one.
        /// </summary>
        public ActivityStatusService _activityStatusService;
        public ActivityStatusDB()
        {
            _activityStatusService = new ActivityStatusService();
        }

        /// <summary>
        /// ToList forces the local query to run inside the try, so its errors surface here.
        /// </summary>
        public async Task<IEnumerable<ActivityStatusEntity>> GetActivityStatusList()
        {
            IEnumerable<ActivityStatusEntity> _activityStatusList;

            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    _activityStatusList = await ServiceManager<ActivityStatusEntity>.GetResponseAsync("ActivityStatus/GetActivityStatusList");
                }
                else
                {
                    _activityStatusList = _activityStatusService.GetActivityStatusList().ToList();
                }

                return _activityStatusList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The whole entity is posted, and PostResponseAsyncSingle returns one entity and not a
        /// list.
        /// </summary>
        public async Task<ActivityStatusEntity> GetActivityStatusListByName(ActivityStatusEntity activityStatusEntity)
        {
            ActivityStatusEntity _activityStatus;

            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    _activityStatus = await ServiceManager<ActivityStatusEntity>.PostResponseAsyncSingle<ActivityStatusEntity>("ActivityStatus/GetActivityStatusListByName", activityStatusEntity);
                }
                else
                {
                    _activityStatus = _activityStatusService.GetActivityStatusListByName(activityStatusEntity);
                }

                return _activityStatus;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The status string from the service or the endpoint is returned without being checked.
        /// </summary>
        public async Task<String> InsertActivityStatus(ActivityStatusEntity activityStatusEntity)
        {
            string _result;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    _result = await ServiceManager<string>.PostResponseAsync<ActivityStatusEntity>("ActivityStatus/InsertActivityStatus", activityStatusEntity);
                }
                else
                {
                    _result = _activityStatusService.InsertActivityStatus(activityStatusEntity);
                }

                return _result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This is the only update route for statuses, so the whole entity is sent each time.
        /// </summary>
        public async Task<String> UpdateActivityStatus(ActivityStatusEntity activityStatusEntity)
        {
            string _result;

            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    _result = await ServiceManager<string>.PostResponseAsync<ActivityStatusEntity>("ActivityStatus/UpdateActivityStatus", activityStatusEntity);
                }
                else
                {
                    _result = _activityStatusService.UpdateActivityStatus(activityStatusEntity);
                }

                return _result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The whole entity is posted for deletion, and the returned string is left for the caller
        /// to interpret.
        /// </summary>
        public async Task<String> DeleteActivityStatus(ActivityStatusEntity activityStatusEntity)
        {
            string _result;

            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    _result = await ServiceManager<string>.PostResponseAsync<ActivityStatusEntity>("ActivityStatus/DeleteActivityStatus", activityStatusEntity);
                }
                else
                {
                    _result = _activityStatusService.DeleteActivityStatus(activityStatusEntity);
                }

                return _result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

    }
}
