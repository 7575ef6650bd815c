/*
 * Most methods here send CRM activity, action, customer note, document and notification requests
 * either to a remote web API or to an in-process CRMActivityService, chosen on each call by
 * SharedConstants.IsApiAvail. On the API path a method builds a route under a controller prefix.
 * It either appends scalar arguments as path segments for a GET, or posts an entity, a bare string
 * or a positional ArrayList. It then awaits the ServiceManager helper typed on the expected
 * element. Otherwise it calls the service method of the same name synchronously, and the result is
 * wrapped in the returned task. GetGeoCoordByCRMActivityId and IsUserTrackingActivate always use
 * the local service.
 */
using Palladium.BusinessService.CRM;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.CRM
{
    /// <summary>
    /// Repository facade over CRMActivityService. Each instance owns one service object, and
    /// callers await the same Task-returning signature whichever branch ends up serving the call.
    /// </summary>
    public class CRMActivityDB
    {
        /// <summary>
        /// Created once in the constructor and never reassigned. Every local-mode branch and both
        /// synchronous methods on this instance share this object.
        /// </summary>
        private CRMActivityService _cRMActivityService;
        public CRMActivityDB()
        {
            _cRMActivityService = new CRMActivityService();
        }

        #region "CRM Activity View List"

        public async Task<IEnumerable<string>> GetUserListCRMActivity()
        {
            try
            {
                // The flag is read at call time rather than cached. Changing it switches later
                // calls between remote and local without recreating this repository.
                if (SharedConstants.IsApiAvail)
                {
                    // A GET with no arguments. The helper's type argument (string) decides how the
                    // response body is read into the returned sequence.
                    var _response = await ServiceManager<string>.GetResponseAsync("CRMActvity/GetUserListCRMActivity");
                    return _response;
                }
                else
                {
                    // ToList materializes the service result, so the caller gets a finished list
                    // rather than a deferred query. This path has no await, so the method
                    // completes synchronously on the caller's thread.
                    return _cRMActivityService.GetUserListCRMActivity().ToList();
                }
            }
            catch (Exception e)
            {
                // Rethrows whatever either branch raised, with nothing logged or translated here.
                // Callers must handle both network and data-layer failures themselves.
                throw e;
            }
        }

        public async Task<IEnumerable<string>> GetActivityCustomerContactList(string customerName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // customerName becomes the last path segment. For example, "ABC" gives
                    // "CRMActvity/GetActivityCustomerContactList/ABC".
                    var _response = await ServiceManager<string>.GetResponseAsync("CRMActvity/GetActivityCustomerContactList/" + customerName);
                    return _response;
                }
                else
                {
                    // Unlike GetUserListCRMActivity, this returns the service sequence without
                    // calling ToList, so the caller receives whatever sequence type the service
                    // produced.
                    return _cRMActivityService.GetActivityCustomerContactList(customerName);
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<IEnumerable<VendorContactsEntity>> GetActivityVendorContactList(string vendorName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Typed on VendorContactsEntity, so each item is a vendor contact record
                    // rather than a plain string as in the customer contact lookup.
                    var _response = await ServiceManager<VendorContactsEntity>.GetResponseAsync("CRMActvity/GetActivityVendorContactList/" + vendorName);
                    return _response;
                }
                else
                {
                    return _cRMActivityService.GetActivityVendorContactList(vendorName);
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<string> GetNextCRMActivityID()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Posts an empty string as the body because the call takes no input.
                    // PostResponseAsyncSingle yields one value, the next ID as text, rather than a
                    // sequence.
                    var _response = await ServiceManager<string>.PostResponseAsyncSingle<String>("CRMActvity/GetNextCRMActivityID", "");
                    return _response;
                }
                else
                {
                    // The ID is returned as a string in both modes. Callers that need a number
                    // must parse it themselves.
                    return _cRMActivityService.GetNextCRMActivityID();
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }
        /// <summary>
        /// Sends the whole activity entity and returns the resulting string unchanged from
        /// whichever branch ran.
        /// </summary>
        public async Task<String> InsertCRMActivityData(CRMActivityEntity cRMActivityEntity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    var _response = await ServiceManager<string>.PostResponseAsyncSingle<CRMActivityEntity>("CRMActvity/InsertCRMActivityData", cRMActivityEntity);
                    return _response;
                }
                else
                {
                    return _cRMActivityService.InsertCRMActivityData(cRMActivityEntity);
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Always served by the local service and runs synchronously, even when IsApiAvail is set,
        /// because no remote route is used here.
        /// </summary>
        public LatitudeLongitudeEntity GetGeoCoordByCRMActivityId(Int64 activityId)
        {
            try
            {
                return _cRMActivityService.GetGeoCoordByCRMActivityId(activityId);
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Like GetGeoCoordByCRMActivityId, this ignores the API flag and returns the service's int
        /// as is.
        /// </summary>
        public int IsUserTrackingActivate()
        {
            try
            {
                return _cRMActivityService.IsUserTrackingActivate();
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Mirrors InsertCRMActivityData but targets the update route or service method with the
        /// same entity type.
        /// </summary>
        public async Task<String> UpdateCRMActivityData(CRMActivityEntity cRMActivityEntity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    var _response = await ServiceManager<string>.PostResponseAsyncSingle<CRMActivityEntity>("CRMActvity/UpdateCRMActivityData", cRMActivityEntity);
                    return _response;
                }
                else
                {
                    return _cRMActivityService.UpdateCRMActivityData(cRMActivityEntity);
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }
        /// <summary>
        /// Updates a single action of an activity, posting a CRMActivityActionEntity instead of the
        /// parent activity entity.
        /// </summary>
        public async Task<String> UpdateCRMActivityActionData(CRMActivityActionEntity cRMActivityActionEntity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    var _response = await ServiceManager<string>.PostResponseAsyncSingle<CRMActivityActionEntity>("CRMActvity/UpdateCRMActivityActionData", cRMActivityActionEntity);
                    return _response;
                }
                else
                {
                    return _cRMActivityService.UpdateCRMActivityActionData(cRMActivityActionEntity);
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }
        public async Task<IEnumerable<CRMActivityEntity>> GetActivityListCRM(string userName)
        {
            // Declared before the branch so that both paths assign it and share the single return
            // below.
            IEnumerable<CRMActivityEntity> _crmEntity;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    _crmEntity = await ServiceManager<CRMActivityEntity>
                              .GetResponseAsync("CRMActvity/GetActivityListCRM/" + userName);
                }
                else
                {
                    // The local branch returns the service sequence directly, without copying it.
                    _crmEntity = _cRMActivityService.GetActivityListCRM(userName);
                }
                return _crmEntity;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<IEnumerable<CRMActivityEntity>> GetMyActivityListCRM(string userName)
        {
            IEnumerable<CRMActivityEntity> cRMActivityEntity;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Lists the given user's own activities, with userName as the only path
                    // segment.
                    cRMActivityEntity = await ServiceManager<CRMActivityEntity>.GetResponseAsync("CRMActvity/GetMyActivityListCRM/" + userName);
                }
                else
                {
                    cRMActivityEntity = _cRMActivityService.GetMyActivityListCRM(userName);
                }
                return cRMActivityEntity;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// The ten filter values arrive in a fixed order. The API path forwards them by position,
        /// while the local path passes them as separate arguments.
        /// </summary>
        public async Task<IEnumerable<CRMActivityEntity>> GetCRMActivityFilter(string userName, string customerNumber, string vendorNumber, string itemNumber,
            string ProjectNumber, string activityGroupName, string activityStatus, string taskStatus, string docNumber, string activityPriority)
        {
            IEnumerable<CRMActivityEntity> iCRMActivityEntity;
            try
            {
                // The ArrayList is positional, so the endpoint sees only index order. Index 0 is
                // userName and index 9 is activityPriority, and reordering the Add calls moves
                // values into the wrong slots.
                ArrayList arrayList = new ArrayList();
                arrayList.Add(userName);
                arrayList.Add(customerNumber);
                arrayList.Add(vendorNumber);
                arrayList.Add(itemNumber);
                arrayList.Add(ProjectNumber);
                arrayList.Add(activityGroupName);
                arrayList.Add(activityStatus);
                arrayList.Add(taskStatus);
                arrayList.Add(docNumber);
                arrayList.Add(activityPriority);

                if (SharedConstants.IsApiAvail)
                {
                    // PostResponseAsyncEntity posts the list and reads back a sequence of
                    // CRMActivityEntity.
                    iCRMActivityEntity = await ServiceManager<CRMActivityEntity>.PostResponseAsyncEntity<ArrayList>("CRMActvity/GetCRMActivityFilter", arrayList);
                }
                else
                {
                    // arrayList is built on both paths but read only by the API call above.
                    iCRMActivityEntity = _cRMActivityService.GetCRMActivityFilter(userName, customerNumber, vendorNumber, itemNumber, ProjectNumber, activityGroupName, activityStatus, taskStatus, docNumber, activityPriority);
                }
                return iCRMActivityEntity;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Takes the same ten filters as GetCRMActivityFilter plus loginUserName.
        /// </summary>
        public async Task<IEnumerable<CRMActivityEntity>> GetCRMActivityNotificationFilter(string userName, string customerNumber, string vendorNumber, string itemNumber,
           string ProjectNumber, string activityGroupName, string activityStatus, string taskStatus, string docNumber, string activityPriority, string loginUserName)
        {
            IEnumerable<CRMActivityEntity> iCRMActivityEntity;
            try
            {
                // Holds the same ten entries in the same order as in GetCRMActivityFilter, from
                // index 0 userName to index 9 activityPriority.
                ArrayList arrayList = new ArrayList();
                arrayList.Add(userName);
                arrayList.Add(customerNumber);
                arrayList.Add(vendorNumber);
                arrayList.Add(itemNumber);
                arrayList.Add(ProjectNumber);
                arrayList.Add(activityGroupName);
                arrayList.Add(activityStatus);
                arrayList.Add(taskStatus);
                arrayList.Add(docNumber);
                arrayList.Add(activityPriority);

                if (SharedConstants.IsApiAvail)
                {
                    iCRMActivityEntity = await ServiceManager<CRMActivityEntity>.PostResponseAsyncEntity<ArrayList>("CRMActvity/GetCRMActivityNotificationFilter", arrayList);
                }
                else
                {
                    // loginUserName is passed to the service as the eleventh argument, after
                    // activityPriority.
                    iCRMActivityEntity = _cRMActivityService.GetCRMActivityNotificationFilter(userName, customerNumber, vendorNumber, itemNumber, ProjectNumber, activityGroupName, activityStatus, taskStatus, docNumber, activityPriority, loginUserName);
                }
                return iCRMActivityEntity;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<IEnumerable<CRMActivityEntity>> GetActivityListByIDCRM(long activityID, string userName)
        {
            IEnumerable<CRMActivityEntity> activityEntity;
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Uses two path segments. For example, activityID 7 and userName "user1" give
                    // "CRMActvity/GetActivityListByIDCRM/7/user1", with the long turned into
                    // decimal text by concatenation.
                    activityEntity = await ServiceManager<CRMActivityEntity>.GetResponseAsync("CRMActvity/GetActivityListByIDCRM/" + activityID + "/" + userName); ;
                }
                else
                {
                    activityEntity = _cRMActivityService.GetActivityListByIDCRM(activityID, userName);
                }
                return activityEntity;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<IEnumerable<DocumentsEntity>> GetActivityDocuments(long activityID)
        {
            IEnumerable<DocumentsEntity> iDocumentsEntity;
            try
            {
                // The POST body is a one-element list, with the boxed long activity ID at index 0.
                ArrayList arrayList = new ArrayList();
                arrayList.Add(activityID);
                if (SharedConstants.IsApiAvail)
                {
                    iDocumentsEntity = await ServiceManager<DocumentsEntity>.PostResponseAsyncEntity<ArrayList>("CRMActvity/GetActivityDocuments", arrayList);
                }
                else
                {
                    // The local service takes the ID directly rather than the list.
                    iDocumentsEntity = _cRMActivityService.GetActivityDocuments(activityID);
                }
                return iDocumentsEntity;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<IEnumerable<CRMActivityActionEntity>> GetActivityActionsListByID(long activityID)
        {
            try
            {
                IEnumerable<CRMActivityActionEntity> _actionEntity;
                if (SharedConstants.IsApiAvail)
                {
                    // Here the activity ID travels as a path segment, whereas GetActivityDocuments
                    // posts it in a list.
                    _actionEntity = await ServiceManager<CRMActivityActionEntity>
                        .GetResponseAsync("CRMActvity/GetActivityActionsListByID/" + activityID);
                }
                else
                {
                    _actionEntity = _cRMActivityService.GetActivityActionsListByID(activityID);
                }
                return _actionEntity;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Returns the user names belonging to an activity group, with the group name appended as
        /// the route's last segment.
        /// </summary>
        public async Task<IEnumerable<String>> GetActivityGroupUsers(string ActivityGroupName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    var _response = await ServiceManager<string>.GetResponseAsync("CRMActivity/GetActivityGroupUsers/" + ActivityGroupName);
                    return _response;
                }
                else
                {
                    return _cRMActivityService.GetActivityGroupUsers(ActivityGroupName);
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<IEnumerable<CRMActivityActionEntity>> GetActivityActionsList()
        {
            try
            {
                IEnumerable<CRMActivityActionEntity> _actionEntity;
                if (SharedConstants.IsApiAvail)
                {
                    // Takes no filter and returns the full action list from whichever source is
                    // active.
                    _actionEntity = await ServiceManager<CRMActivityActionEntity>.GetResponseAsync("CRMActvity/GetActivityActionsList"); ;
                }
                else
                {
                    _actionEntity = _cRMActivityService.GetActivityActionsList();
                }
                return _actionEntity;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<IEnumerable<CRMActivityActionEntity>> GetActivityActionsListFilter(string userName, string customerNumber, string vendorNumber,
            string inventoryItemNumber, string projectNumber,
            string activityGroupName, string actionStatus, string taskStatus,
            string docNumber)
        {
            IEnumerable<CRMActivityActionEntity> iCRMActivityActionEntity;
            try
            {
                // Holds nine positional entries, from index 0 userName to index 8 docNumber.
                // Unlike the activity filters, it carries no priority value.
                ArrayList arrayList = new ArrayList();
                arrayList.Add(userName);
                arrayList.Add(customerNumber);
                arrayList.Add(vendorNumber);
                arrayList.Add(inventoryItemNumber);
                arrayList.Add(projectNumber);
                arrayList.Add(activityGroupName);
                arrayList.Add(actionStatus);
                arrayList.Add(taskStatus);
                arrayList.Add(docNumber);
                if (SharedConstants.IsApiAvail)
                {
                    iCRMActivityActionEntity = await ServiceManager<CRMActivityActionEntity>
                        .PostResponseAsyncEntity<ArrayList>("CRMActvity/GetActivityActionsListFilter", arrayList);
                }
                else
                {
                    // Argument order here matches the list order above.
                    iCRMActivityActionEntity = _cRMActivityService.GetActivityActionsListFilter(userName, customerNumber, vendorNumber,
                        inventoryItemNumber, projectNumber, activityGroupName, actionStatus, taskStatus, docNumber);
                }
                return iCRMActivityActionEntity;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<IEnumerable<CRMActivityActionEntity>> GetMyActivityActionsList(string userName)
        {
            try
            {
                IEnumerable<CRMActivityActionEntity> cRMActivityActionEntity;
                if (SharedConstants.IsApiAvail)
                {
                    // Lists the actions belonging to userName.
                    cRMActivityActionEntity = await ServiceManager<CRMActivityActionEntity>.GetResponseAsync("CRMActvity/GetMyActivityActionsList/" + userName);
                }
                else
                {
                    cRMActivityActionEntity = _cRMActivityService.GetMyActivityActionsList(userName);
                }
                return cRMActivityActionEntity;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<IEnumerable<DocumentsEntity>> GetActivityActionDocuments(long activityActionID)
        {
            IEnumerable<DocumentsEntity> iDocumentsEntity;
            try
            {
                // Mirrors GetActivityDocuments, but wraps an action ID instead of an activity ID
                // at index 0 of the POST body.
                ArrayList arrayList = new ArrayList();
                arrayList.Add(activityActionID);
                if (SharedConstants.IsApiAvail)
                {
                    iDocumentsEntity = await ServiceManager<DocumentsEntity>.PostResponseAsyncEntity<ArrayList>("CRMActvity/GetActivityActionDocuments", arrayList);
                }
                else
                {
                    iDocumentsEntity = _cRMActivityService.GetActivityActionDocuments(activityActionID);
                }
                return iDocumentsEntity;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<String> DeleteCRMActivtiy(CRMActivityEntity selectedCRMActivityEntity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Uses PostResponseAsync rather than PostResponseAsyncSingle. The action
                    // status, action delete and customer note methods below use the same helper,
                    // and the string it yields is returned as is.
                    var _response = await ServiceManager<string>
                           .PostResponseAsync<CRMActivityEntity>("CRMActvity/DeleteCRMActivtiy", selectedCRMActivityEntity);
                    return _response;
                }
                else
                {
                    return _cRMActivityService.DeleteCRMActivtiy(selectedCRMActivityEntity);
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        #endregion

        /// <summary>
        /// Returns a sequence of CustomerEntity even though the lookup key is a single customer
        /// name.
        /// </summary>
        public async Task<IEnumerable<CustomerEntity>> GetCustomerDetailsbyNumber(string customerName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    var _response = await ServiceManager<CustomerEntity>.GetResponseAsync("CRMActvity/GetCustomerDetailsbyNumber/" + customerName);
                    return _response;
                }
                else
                {
                    return _cRMActivityService.GetCustomerDetailsbyNumber(customerName);
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<String> UpdateCRMActivityActionStatus(CRMActivityActionEntity selectedCRMActivityActionEntity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Posts the whole action entity. The status to apply is read from that entity,
                    // not passed separately.
                    var _response = await ServiceManager<String>
                           .PostResponseAsync<CRMActivityActionEntity>("CRMActvity/UpdateCRMActivityActionStatus", selectedCRMActivityActionEntity);
                    return _response;
                }
                else
                {
                    return _cRMActivityService.UpdateCRMActivityActionStatus(selectedCRMActivityActionEntity);
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<String> DeleteCRMActivityAction(CRMActivityActionEntity selectedCRMActivityActionEntity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Deletion is keyed by the posted action entity, not by a bare ID.
                    var _response = await ServiceManager<String>
                           .PostResponseAsync<CRMActivityActionEntity>("CRMActvity/DeleteCRMActivityAction", selectedCRMActivityActionEntity);
                    return _response;
                }
                else
                {
                    return _cRMActivityService.DeleteCRMActivityAction(selectedCRMActivityActionEntity);
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<String> GetUserEmailID(string userName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Posts the bare user name string as the body instead of adding it to the
                    // route.
                    var _response = await ServiceManager<string>.PostResponseAsync("CRMActvity/GetUserEmailID", userName);
                    return _response;
                }
                else
                {
                    return _cRMActivityService.GetUserEmailID(userName);
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<String> GetCRMCustomerDetails(string customerName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Also posts a bare string, the customer name, and returns one string.
                    var _response = await ServiceManager<string>.PostResponseAsync("CRMActvity/GetCRMCustomerDetails", customerName);
                    return _response;
                }
                else
                {
                    return _cRMActivityService.GetCRMCustomerDetails(customerName);
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<String> GetCRMCustomerByDocDetails(string customerName, string docnumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    var _response = await ServiceManager<string>.PostResponseAsync("CRMActvity/GetCRMCustomerByDocDetails", customerName);
                    return _response;
                }
                else
                {
                    return _cRMActivityService.GetCRMCustomerByDocDetails(customerName, docnumber);
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<String> UpdateCRMActionCustomerNote(CRMCustomerNoteEntitiy cRMCustomerNoteEntitiy)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Update and insert share CRMCustomerNoteEntitiy and differ only in route and
                    // service method.
                    var _response = await ServiceManager<string>.PostResponseAsync<CRMCustomerNoteEntitiy>("CRMActvity/UpdateCRMActionCustomerNote", cRMCustomerNoteEntitiy);
                    return _response;
                }
                else
                {
                    return _cRMActivityService.UpdateCRMActionCustomerNote(cRMCustomerNoteEntitiy);
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<String> InsertCRMActionCustomerNote(CRMCustomerNoteEntitiy cRMCustomerNoteEntitiy)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Posts the new note entity and passes back the resulting string unchanged.
                    var _response = await ServiceManager<string>.PostResponseAsync<CRMCustomerNoteEntitiy>("CRMActvity/InsertCRMActionCustomerNote", cRMCustomerNoteEntitiy);
                    return _response;
                }
                else
                {
                    return _cRMActivityService.InsertCRMActionCustomerNote(cRMCustomerNoteEntitiy);
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<IEnumerable<CRMActivityActionEntity>> GetCRMActionCustomerNote(string userName, string customerName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Uses two segments in order. For example, userName "user1" and customerName
                    // "ABC" give "CRMActvity/GetCRMActionCustomerNote/user1/ABC".
                    var _response = await ServiceManager<CRMActivityActionEntity>.GetResponseAsync("CRMActvity/GetCRMActionCustomerNote/" + userName + "/" + customerName);
                    return _response;
                }
                else
                {
                    return _cRMActivityService.GetCRMActionCustomerNote(userName, customerName);
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<IEnumerable<ContactsEntity>> GetContactDetails()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Takes no arguments and returns every contact record the source supplies.
                    var _response = await ServiceManager<ContactsEntity>.GetResponseAsync("CRMActvity/GetContactDetails");
                    return _response;
                }
                else
                {
                    return _cRMActivityService.GetContactDetails();
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<IEnumerable<CRMItemTypeOptFieldsEntity>> GetActivityUserFieldListByID(string activityGroupName, bool isEdit, long activityID)
        {
            try
            {
                IEnumerable<CRMItemTypeOptFieldsEntity> iCRMItemTypeOptFieldsEntity;
                if (SharedConstants.IsApiAvail)
                {
                    // bool.ToString yields "True" or "False". For example, group "Sales", isEdit
                    // true and ID 42 give "CRMActvity/GetActivityUserFieldListByID/Sales/True/42".
                    iCRMItemTypeOptFieldsEntity = await ServiceManager<CRMItemTypeOptFieldsEntity>.GetResponseAsync("CRMActvity/GetActivityUserFieldListByID/" + activityGroupName + "/" + isEdit.ToString() + "/" + activityID);
                }
                else
                {
                    iCRMItemTypeOptFieldsEntity = _cRMActivityService.GetActivityUserFieldListByID(activityGroupName, isEdit, activityID);
                }
                return iCRMItemTypeOptFieldsEntity;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<String> DeleteCRMActivitiesUserFields(long fieldId, long activityId)
        {
            try
            {
                String str;
                if (SharedConstants.IsApiAvail)
                {
                    // GetResponseResultStringAsync performs a GET that yields one string. For
                    // example, fieldId 3 and activityId 42 give the route suffix "/3/42".
                    str = await ServiceManager<String>.GetResponseResultStringAsync("CRMActivity/DeleteCRMActivitiesUserFields/" + fieldId + "/" + activityId);
                }
                else
                {
                    // Returns straight from the else block, so str is assigned and returned only
                    // on the API path.
                    return _cRMActivityService.DeleteCRMActivitiesUserFields(fieldId, activityId);
                }
                return str;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<IEnumerable<CRMFunnelChartEntity>> GetSalesGroupFunnelChartListCRM(string groupName)
        {
            try
            {
                IEnumerable<CRMFunnelChartEntity> iCRMFunnelChartEntity;
                if (SharedConstants.IsApiAvail)
                {
                    // This API route and the local branch both use GetSalesGroupFunnelChartListCRM
                    // with the group name.
                    iCRMFunnelChartEntity = await ServiceManager<CRMFunnelChartEntity>.GetResponseAsync("CRMActvity/GetSalesGroupFunnelChartListCRM/" + groupName); ;
                }
                else
                {
                    iCRMFunnelChartEntity = _cRMActivityService.GetSalesGroupFunnelChartListCRM(groupName);
                }
                return iCRMFunnelChartEntity;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public async Task<String> UpdateCRMDocumentDetails(string newDocNumber, string oldDocNumber, string docType, string custName, string userName)
        {
            try
            {
                String str;
                ArrayList arrayList = new ArrayList();
                arrayList.Add(newDocNumber);
                arrayList.Add(oldDocNumber);
                arrayList.Add(docType);
                arrayList.Add(custName);
                arrayList.Add(userName);
                if (SharedConstants.IsApiAvail)
                {
                    // Sends five positional entries, from index 0 newDocNumber to index 4
                    // userName, and reads back one string.
                    str = await ServiceManager<String>.PostResponseAsyncSingle<ArrayList>("CRMActvity/UpdateCRMDocumentDetails", arrayList);
                }
                else
                {
                    // The service receives the same five values as separate arguments in the same
                    // order.
                    str = _cRMActivityService.UpdateCRMDocumentDetails(newDocNumber, oldDocNumber, docType, custName, userName);
                }
                return str;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        #region Get CRM Notification Filter by Module
        public async Task<IEnumerable<CRMNotificationEntiry>> GetAllCRMNotificationFieldLists()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // This route sits under the CompanyOptions controller, while the local branch
                    // still goes through the CRM activity service.
                    var _response = await ServiceManager<CRMNotificationEntiry>.GetResponseAsync("CompanyOptions/GetAllCRMNotificationFieldLists");
                    return _response;
                }
                else
                {
                    return _cRMActivityService.GetAllCRMNotificationFieldLists();
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        #endregion Get CRM Notification Filter by Module
    }
}
