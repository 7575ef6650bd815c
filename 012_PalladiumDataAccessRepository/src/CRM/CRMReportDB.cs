/*
 * Routes CRM report lookups and task-list queries to one of two sources, chosen on every call by
 * SharedConstants.IsApiAvail: a remote API reached through ServiceManager on CRMReport routes, or
 * an in-process CRMReportService. Methods that take filters pack their arguments into an ArrayList
 * and post it. Methods without arguments issue a GET on their route. On the local path each method
 * calls the service method of the same name with the same arguments. The only state is the service
 * instance, created once in the constructor and shared by every method, so no call order is
 * needed.
 */
using Palladium.BusinessService.CRM;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.CRM
{
    /// <summary>
    /// Nothing is cached between calls. Each method returns whatever the chosen source yields, so
    /// repeated calls reach the API or the service again.
    /// </summary>
    public class CRMReportDB
    {
        /// <summary>
        /// This field is used only on the local path. It is still built when IsApiAvail is true, so
        /// constructing this class always creates a CRMReportService.
        /// </summary>
        private CRMReportService _cRMReportService;

        public CRMReportDB()
        {
            _cRMReportService = new CRMReportService();
        }
        /// <summary>
        /// Filters activities by a search flag, search text and an inactive flag. For example,
        /// (true, "abc", false) becomes the ArrayList [true, "abc", false], posted to
        /// CRMReport/CRMLoadActivity. An ArrayList carries no names, so the receiver can match
        /// values only by position, and reordering the initializer would misassign them.
        /// </summary>
        public async Task<IEnumerable<ActivityEntity>> CRMLoadActivity(bool isCheckedSearch, string searchText, bool isInactive)
        {
            // Because the method is async, an exception from either path, including one raised
            // while awaiting the API, reaches the caller when it awaits the returned Task rather
            // than at the call itself.
            try
            {
                // The bools are boxed as objects when added. The three values stay in parameter
                // order, so the API path sees the same filter as the local call below.
                ArrayList pRequest = new ArrayList
                {
                    isCheckedSearch,
                    searchText,
                    isInactive
                };
                // The flag is read on every call, so changing it switches later calls between the
                // API and the local service without rebuilding this object. On the local path
                // nothing is awaited, so the method finishes synchronously and returns an already
                // completed task.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<ActivityEntity>.PostResponseAsyncEntity<ArrayList>("CRMReport/CRMLoadActivity", pRequest);
                else
                    return _cRMReportService.CRMLoadActivity(isCheckedSearch, searchText, isInactive);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Uses the same three-value request, in the same order, as CRMLoadActivity, but returns
        /// activity groups from the CRMReport/CRMLoadActivityGroup route.
        /// </summary>
        public async Task<IEnumerable<ActivityGroupEntity>> CRMLoadActivityGroup(bool isCheckedSearch, string searchText, bool isInactive)
        {
            try
            {
                ArrayList pRequest = new ArrayList
                {
                    isCheckedSearch,
                    searchText,
                    isInactive
                };
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<ActivityGroupEntity>.PostResponseAsyncEntity<ArrayList>("CRMReport/CRMLoadActivityGroup", pRequest);
                else
                    return _cRMReportService.CRMLoadActivityGroup(isCheckedSearch, searchText, isInactive);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Uses the same three-value request again, but the agents come back as UserEntity records
        /// rather than a CRM-specific type.
        /// </summary>
        public async Task<IEnumerable<UserEntity>> CRMLoadAgent(bool isCheckedSearch, string searchText, bool isInactive)
        {
            try
            {
                ArrayList pRequest = new ArrayList
                {
                    isCheckedSearch,
                    searchText,
                    isInactive
                };
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<UserEntity>.PostResponseAsyncEntity<ArrayList>("CRMReport/CRMLoadAgent", pRequest);
                else
                    return _cRMReportService.CRMLoadAgent(isCheckedSearch, searchText, isInactive);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// The lookups from here to CRMLoadActivityActionStatus take no arguments. The API path
        /// therefore uses a GET with no body, and the local path makes a parameterless service
        /// call; each returns whatever list its source provides.
        /// </summary>
        public async Task<IEnumerable<VendorEntity>> CRMLoadVendor()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<VendorEntity>.GetResponseAsync("CRMReport/CRMLoadVendor");
                else
                    return _cRMReportService.CRMLoadVendor();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<CustomerEntity>> CRMLoadCustomer()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<CustomerEntity>.GetResponseAsync("CRMReport/CRMLoadCustomer");
                else
                    return _cRMReportService.CRMLoadCustomer();

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<IEnumerable<ProjectsPickerEntity>> CRMLoadProject()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<ProjectsPickerEntity>.GetResponseAsync("CRMReport/CRMLoadProject");
                else
                    return _cRMReportService.CRMLoadProject();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// The route name keeps the Entity suffix of the method name, so renaming either side needs
        /// the other to match.
        /// </summary>
        public async Task<IEnumerable<InventoryEntity>> CRMLoadInventoryEntity()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<InventoryEntity>.GetResponseAsync("CRMReport/CRMLoadInventoryEntity");
                else
                    return _cRMReportService.CRMLoadInventoryEntity();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        public async Task<IEnumerable<ActivityStatusEntity>> CRMLoadActivityStatus()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<ActivityStatusEntity>.GetResponseAsync("CRMReport/CRMLoadActivityStatus");
                else
                    return _cRMReportService.CRMLoadActivityStatus();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<ActivityPriorityEntity>> CRMLoadActivityPriority()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<ActivityPriorityEntity>.GetResponseAsync("CRMReport/CRMLoadActivityPriority");
                else
                    return _cRMReportService.CRMLoadActivityPriority();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<IEnumerable<ActivityActionsStatusEntity>> CRMLoadActivityActionStatus()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<ActivityActionsStatusEntity>.GetResponseAsync("CRMReport/CRMLoadActivityActionStatus");
                else
                    return _cRMReportService.CRMLoadActivityActionStatus();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Both paths pass searchByDueCreated; it is the eleventh and last item of the ArrayList
        /// sent to the API, so the two paths receive the same filter.
        /// </summary>
        public async Task<IEnumerable<CRMActivityTaskEntity>> GetTaskListData(string customerName, string vendorName, string partNumber, string projectNumber,
            string statusType, DateTime startDueDate, DateTime endDuedate, string activityGroupList, string activityList, string assignToList, int searchByDueCreated)
        {
            try
            {
                // statusType is the fifth item, the due-date range takes the sixth and seventh,
                // and the three list strings fill the eighth to tenth. The DateTime and int values
                // are boxed into the ArrayList.
                ArrayList pRequest = new ArrayList
                {
                    customerName,
                    vendorName,
                    partNumber,
                    projectNumber,
                    statusType,
                    startDueDate,
                    endDuedate,
                    activityGroupList,
                    activityList,
                    assignToList,
                    searchByDueCreated
                };
                // This posts to its own CRMReport route, as GetOverdueListData,
                // GetCRMProductivityTask and GetCRMStatusGroupTask do.
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<CRMActivityTaskEntity>.PostResponseAsyncEntity<ArrayList>("CRMReport/GetTaskListData", pRequest);
                else
                    return _cRMReportService.GetTaskListData(customerName, vendorName, partNumber, projectNumber, statusType, startDueDate, endDuedate, activityGroupList, activityList, assignToList, searchByDueCreated);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Unlike the other task queries, this one takes a single createDate instead of a due-date
        /// range and has no status or searchByDueCreated value, so its request holds only eight
        /// items.
        /// </summary>
        public async Task<IEnumerable<CRMActivityTaskEntity>> GetOverdueListData(string customerName, string vendorName, string partNumber,
            string projectNumber, DateTime createDate, string activityGroupList, string activityList, string assignToList)
        {
            try
            {
                // createDate sits fifth, after the four name and number strings, and the activity
                // group, activity and assignee lists follow it.
                ArrayList pRequest = new ArrayList
                {
                    customerName,
                    vendorName,
                    partNumber,
                    projectNumber,
                    createDate,
                    activityGroupList,
                    activityList,
                    assignToList
                };
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<CRMActivityTaskEntity>.PostResponseAsyncEntity<ArrayList>("CRMReport/GetOverdueListData", pRequest);
                else
                    return _cRMReportService.GetOverdueListData(customerName, vendorName, partNumber, projectNumber, createDate, activityGroupList, activityList, assignToList);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Here searchByDueCreated is the eleventh and last item of the request, after the due-date
        /// range, as in GetTaskListData.
        /// </summary>
        public async Task<IEnumerable<CRMActivityTaskEntity>> GetCRMProductivityTask(string customerName, string vendorName, string partNumber, string projectNumber,
            string activityGroupList, string activityList, string assignToList, string activityStatus, DateTime startDue, DateTime endDue, int searchByDueCreated)
        {
            try
            {
                // The activity status comes eighth here, after the three list strings, whereas
                // GetTaskListData sends its statusType fifth. The two routes therefore read their
                // positions differently.
                ArrayList pRequest = new ArrayList
                {
                    customerName,
                    vendorName,
                    partNumber,
                    projectNumber,
                    activityGroupList,
                    activityList,
                    assignToList,
                    activityStatus,
                    startDue,
                    endDue,
                    searchByDueCreated
                };
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<CRMActivityTaskEntity>.PostResponseAsyncEntity<ArrayList>("CRMReport/GetCRMProductivityTask", pRequest);
                else
                    return _cRMReportService.GetCRMProductivityTask(customerName,vendorName,partNumber,projectNumber,activityGroupList,activityList,assignToList,
                                                                    activityStatus,startDue,endDue,searchByDueCreated);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// The request starts at statusGroupType and holds nine values, in the same order as the
        /// local service call.
        /// </summary>
        public async Task<IEnumerable<CRMActivityTaskEntity>> GetCRMStatusGroupTask(string statusGroupType, string statusGroupNumber, string activityGroupList,
            string activityList,string assignToList,string activityStatus, DateTime startDue, DateTime endDue, int searchByDueCreated)
        {
            try
            {
                // The customer, vendor, part and project filters used by the other task queries
                // are absent; the status-group type and number take their place at the front.
                ArrayList pRequest = new ArrayList
                {
                    statusGroupType,
                    statusGroupNumber,
                    activityGroupList,
                    activityList,
                    assignToList,
                    activityStatus,
                    startDue,
                    endDue,
                    searchByDueCreated
                };
                if (SharedConstants.IsApiAvail)
                    return await ServiceManager<CRMActivityTaskEntity>.PostResponseAsyncEntity<ArrayList>("CRMReport/GetCRMStatusGroupTask", pRequest);
                else
                    return _cRMReportService.GetCRMStatusGroupTask(statusGroupType, statusGroupNumber, activityGroupList, activityList, assignToList, activityStatus, startDue, endDue, searchByDueCreated);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

    }
}
