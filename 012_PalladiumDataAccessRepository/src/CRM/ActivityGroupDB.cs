/*
 * Sends each activity-group operation either to a remote service through ServiceManager or to an
 * in-process ActivityGroupService, and picks between them on every call by reading
 * SharedConstants.IsApiAvail. Each public method has the same shape: declare a result, branch on
 * the flag, then either await a ServiceManager call with a route under ActivityGroup/ or call the
 * service method of matching purpose synchronously, and return what came back. The only state the
 * methods share is the service instance made in the constructor, which only the local branch uses.
 * Exceptions from either branch are caught and thrown again, so they reach the caller.
 */
using Palladium.BusinessService.CRM;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.CRM
{
    /// <summary>
    /// Has no interface and no injected dependencies, so a caller gets the remote-or-local choice
    /// simply by creating an instance.
    /// </summary>
    public class ActivityGroupDB
    {
        /// <summary>
        /// Each ActivityGroupDB creates its own service instance and keeps it for its whole
        /// lifetime.
        /// </summary>
        private ActivityGroupService _activityGroupService;

        public ActivityGroupDB()
        {
            // Created even when the API path is in use, since the flag is checked per call and not
            // here.
            _activityGroupService = new ActivityGroupService();
        }

        /// <summary>
        /// On the local branch, ToList runs the service query inside the try block, so query errors
        /// surface from this call and not later when the caller enumerates the result.
        /// </summary>
        public async Task<IEnumerable<ActivityGroupEntity>> GetActivityGroupList()
        {
            IEnumerable<ActivityGroupEntity> _activityGroupList;

            try
            {
                // Read fresh on each call, so changing the flag affects every later call on an
                // existing instance.
                if (SharedConstants.IsApiAvail)
                {
                    // The ServiceManager type argument is the element type, and the returned
                    // sequence is taken as the whole group list.
                    _activityGroupList = await ServiceManager<ActivityGroupEntity>.GetResponseAsync("ActivityGroup/GetActivityGroupList");
                }
                else
                {
                    _activityGroupList = _activityGroupService.GetActivityGroupList().ToList();
                }

                return _activityGroupList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The whole entity is sent on both branches, not only its name, and a single entity comes
        /// back through PostResponseAsyncSingle.
        /// </summary>
        public async Task<ActivityGroupEntity> GetActivityGroupListByName(ActivityGroupEntity activityGroupEntity)
        {
            ActivityGroupEntity _activityGroup;

            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    _activityGroup = await ServiceManager<ActivityGroupEntity>.PostResponseAsyncSingle<ActivityGroupEntity>("ActivityGroup/GetActivityGroupListByName", activityGroupEntity);
                }
                else
                {
                    _activityGroup = _activityGroupService.GetActivityGroupListByName(activityGroupEntity);
                }

                return _activityGroup;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The returned string is passed through as it is, so the caller must read success or
        /// failure from it.
        /// </summary>
        public async Task<String> InsertActivityGroup(ActivityGroupEntity activityGroupEntity)
        {
            string _result;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    _result = await ServiceManager<string>.PostResponseAsync<ActivityGroupEntity>("ActivityGroup/InsertActivityGroup", activityGroupEntity);
                }
                else
                {
                    _result = _activityGroupService.InsertActivityGroup(activityGroupEntity);
                }

                return _result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Goes to a separate route from UpdateActivityGroup, so the caller decides whether only
        /// the name or the whole group is updated.
        /// </summary>
        public async Task<String> UpdateActivityGroupName(ActivityGroupEntity activityGroupEntity)
        {
            string _result;

            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    _result = await ServiceManager<string>.PostResponseAsync<ActivityGroupEntity>("ActivityGroup/UpdateActivityGroupName", activityGroupEntity);
                }
                else
                {
                    _result = _activityGroupService.UpdateActivityGroupName(activityGroupEntity);
                }

                return _result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The full-update route; it takes the same entity type as the name-only update.
        /// </summary>
        public async Task<String> UpdateActivityGroup(ActivityGroupEntity activityGroupEntity)
        {
            string _result;

            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    _result = await ServiceManager<string>.PostResponseAsync<ActivityGroupEntity>("ActivityGroup/UpdateActivityGroup", activityGroupEntity);
                }
                else
                {
                    _result = _activityGroupService.UpdateActivityGroup(activityGroupEntity);
                }

                return _result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The entity is posted to a delete route, and the status string comes back unchanged.
        /// </summary>
        public async Task<String> DeleteActivityGroup(ActivityGroupEntity activityGroupEntity)
        {
            string _result;

            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    _result = await ServiceManager<string>.PostResponseAsync<ActivityGroupEntity>("ActivityGroup/DeleteActivityGroup", activityGroupEntity);
                }
                else
                {
                    _result = _activityGroupService.DeleteActivityGroup(activityGroupEntity);
                }

                return _result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The remote route is GetUserListCRM while the local call is GetUserList, so renaming
        /// either side means updating this method.
        /// </summary>
        public async Task<IEnumerable<string>> GetUserList()
        {
            IEnumerable<string> _userList;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    _userList = await ServiceManager<string>.GetResponseAsync("ActivityGroup/GetUserListCRM");
                }
                else
                {
                    _userList = _activityGroupService.GetUserList().ToList();
                }

                return _userList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The group name goes into the route as a path segment just as given; this class does no
        /// encoding.
        /// </summary>
        public async Task<IEnumerable<string>> GetUserName(string actvityGroupName)
        {
            IEnumerable<string> _userList;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    _userList = await ServiceManager<string>.GetResponseAsync($"ActivityGroup/GetUserNameCRM/{actvityGroupName}");
                }
                else
                {
                    // Unlike its siblings, this branch does not call ToList, so whatever sequence
                    // the service returns is handed straight back.
                    _userList = _activityGroupService.GetUserName(actvityGroupName);
                }

                return _userList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Uses the same route-segment scheme as GetUserName but a different endpoint, and
        /// materializes the local result with ToList.
        /// </summary>
        public async Task<IEnumerable<string>> GetUserNoAccessList(string actvityGroupName)
        {
            IEnumerable<string> _userList;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    _userList = await ServiceManager<string>.GetResponseAsync($"ActivityGroup/GetUserNoAccessListCRM/{actvityGroupName}");
                }
                else
                {
                    _userList = _activityGroupService.GetUserNoAccessList(actvityGroupName).ToList();
                }

                return _userList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The remote branch uses GetResponseResultStringAsync, so a route-only call returns the
        /// status string without a posted body.
        /// </summary>
        public async Task<string> DeleteActivityGroupUsers(string actvityGroupName)
        {
            string _result;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    _result = await ServiceManager<string>.GetResponseResultStringAsync($"ActivityGroup/DeleteActivityGroupUsers/{actvityGroupName}");
                }
                else
                {
                    _result = _activityGroupService.DeleteActivityGroupUsers(actvityGroupName);
                }

                return _result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The two branches receive the users in different shapes: the remote one receives a
        /// wrapper list, the local one receives the collection itself.
        /// </summary>
        public async Task<string> InsertToActivityGroupUsers(IEnumerable<ActivityGroupUserEntity> activityGroupUserEntities)
        {
            string _result;
            try
            {                
                ArrayList arrayList = new ArrayList();
                // The whole collection is added as one element, so the posted ArrayList has a
                // count of 1 whatever the user count is; with three users, the server gets a
                // one-item list whose item holds all three.
                arrayList.Add(activityGroupUserEntities);
         
                if (SharedConstants.IsApiAvail)
                {
                    _result = await ServiceManager<string>.PostResponseAsync<ArrayList>("ActivityGroup/InsertToActivityGroupUsers", arrayList);
                }
                else
                {
                    _result = _activityGroupService.InsertToActivityGroupUsers(activityGroupUserEntities);
                }

                return _result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<ActivityEntity>> GetActivityListByGroupName(string actvityGroupName)
        {
            IEnumerable<ActivityEntity> _activityList;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    _activityList = await ServiceManager<ActivityEntity>.GetResponseAsync($"ActivityGroup/GetActivityListByGroupName/{actvityGroupName}");
                }
                else
                {
                    _activityList = _activityGroupService.GetActivityListByGroupName(actvityGroupName).ToList();
                }

                return _activityList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// isAdmin is written with bool.ToString, so the route looks like
        /// ActivityGroup/GetActivityGroupbyUser/True/{userName} or .../False/{userName}.
        /// </summary>
        public async Task<IEnumerable<ActivityGroupEntity>> GetActivityGroupbyUser(bool isAdmin, string userName)
        {
            IEnumerable<ActivityGroupEntity> _activityList;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    _activityList = await ServiceManager<ActivityGroupEntity>.GetResponseAsync($"ActivityGroup/GetActivityGroupbyUser/{isAdmin.ToString()}/{userName}");
                }
                else
                {
                    _activityList = _activityGroupService.GetActivityGroupbyUser(isAdmin, userName).ToList();
                }

                return _activityList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Same route shape and flag formatting as GetActivityGroupbyUser, but it calls the
        /// sales-group endpoint and service method.
        /// </summary>
        public async Task<IEnumerable<ActivityGroupEntity>> GetActivitySalesGroupbyUser(bool isAdmin, string userName)
        {
            IEnumerable<ActivityGroupEntity> _activityList;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    _activityList = await ServiceManager<ActivityGroupEntity>.GetResponseAsync($"ActivityGroup/GetActivitySalesGroupbyUser/{isAdmin.ToString()}/{userName}");
                }
                else
                {
                    _activityList = _activityGroupService.GetActivitySalesGroupbyUser(isAdmin, userName).ToList();
                }

                return _activityList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<String> SaveUserFieldsItemType(string userName, List<CRMItemTypeOptFieldsEntity> optFieldsList, string activityGroupName)
        {
            string _result;
            try
            {
                // The order is by position: user name at index 0, field list at 1, group name at
                // 2, so the receiver must read them in that same order.
                ArrayList arrayList = new ArrayList { userName, optFieldsList, activityGroupName };
                
                if (SharedConstants.IsApiAvail)
                {
                    _result = await ServiceManager<string>.PostResponseAsync<ArrayList>("ActivityGroup/SaveUserFieldsItemType", arrayList);
                }
                else
                {
                    _result = _activityGroupService.SaveUserFieldsItemType(userName, optFieldsList, activityGroupName);
                }
                return _result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The group name is a route segment on the remote branch, and the local result is
        /// materialized with ToList inside the try.
        /// </summary>
        public async Task<IEnumerable<CRMItemTypeOptFieldsEntity>> GetCRMActivityGroupUserFields(string activityGroupName)
        {
            IEnumerable<CRMItemTypeOptFieldsEntity> _crmItemOptFields;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    _crmItemOptFields = await ServiceManager<CRMItemTypeOptFieldsEntity>.GetResponseAsync($"ActivityGroup/GetCRMActivityGroupUserFields/{activityGroupName}");
                }
                else
                {
                    _crmItemOptFields = _activityGroupService.GetCRMActivityGroupUserFields(activityGroupName).ToList();
                }

                return _crmItemOptFields;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<String> DeleteUserFieldsItemType(long fieldid, string activityGroupName)
        {
            string _result;
            try
            {
                // The field id is boxed as a long at index 0 and the group name sits at index 1,
                // an order the receiving endpoint relies on.
                ArrayList arrayList = new ArrayList { fieldid, activityGroupName };

                if (SharedConstants.IsApiAvail)
                {
                    _result = await ServiceManager<string>.PostResponseAsync<ArrayList>("ActivityGroup/DeleteUserFieldsItemType", arrayList);
                }
                else
                {
                    _result = _activityGroupService.DeleteUserFieldsItemType(fieldid, activityGroupName);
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
