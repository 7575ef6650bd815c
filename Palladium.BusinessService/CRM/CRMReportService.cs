/*
 * Reads the pick lists a CRM report's filters are filled from and the task rows the reports show.
 * Every task query starts from one shared SELECT of active actions joined to their activity, and
 * Filters and Filter append one AND clause per filter value that is set, with the values passed as
 * parameters. The task-list and overdue queries narrow by a date range or an as-at day; the
 * productivity and status-group queries reuse the task list, the latter routing one account number
 * into its customer, vendor, item or project slot.
 */
using System;
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.CRM
{
    /// <summary>
    /// The CRM reports' lists (activities, groups, agents, customers, vendors, projects, items,
    /// statuses, priorities) and their tasks: the actions of the CRM activities (tblCRMActivityActions
    /// of tblCRMActivity) that the report's filters pick.
    /// </summary>
    public class CRMReportService : ServiceBase
    {
        /// <summary>
        /// The value a picker sends for no restriction; Filter treats it like a blank value.
        /// </summary>
        private const string All = "<<ALL>>";

        /// <summary>
        /// The text already ends in a WHERE clause, so every appended clause must begin with AND;
        /// inactive actions are left out of every task query.
        /// </summary>
        private const string TaskSelect = "SELECT X.ActivityActionID, X.ActivityID, A.ActivityName, A.ActivityGroupName, A.ActivityStatus, A.CustomerNumber, A.VendorNumber, A.InventoryItemNumber, A.ProjectNumber, " +
            "X.ActionDescription, X.AssignTo, X.ActionStatus, X.DueDate, X.CreatedDate FROM tblCRMActivityActions X INNER JOIN tblCRMActivity A ON A.ActivityID = X.ActivityID WHERE ISNULL(X.IsInactive, 0) = 0";

        /// <summary>Filters on a value unless it is blank or "&lt;&lt;ALL&gt;&gt;"; lists are comma-separated.</summary>
        private static string Filter(string column, string parameter, string value, bool list = false)
        {
            if (string.IsNullOrWhiteSpace(value) || value == All) return "";
            // Example: activityList "Call,Visit" adds AND A.ActivityName IN (SELECT * FROM
            // fnSplitStringAsTable(@SQActivities, ',')) with the whole string as one parameter;
            // partNumber "P1" adds AND A.InventoryItemNumber = @SQPart; "<<ALL>>" or whitespace
            // adds nothing.
            return list ? " AND " + column + " IN (SELECT * FROM fnSplitStringAsTable(" + parameter + ", ','))" : " AND " + column + " = " + parameter;
        }

        private static string Filters(string customerName, string vendorName, string partNumber, string projectNumber, string activityGroupList, string activityList, string assignToList)
        {
            // Customer, vendor, item and project take one value each, while groups, activities and
            // agents take comma-separated lists; the parameter names used here must match the
            // property names of the objects the callers pass.
            return Filter("A.CustomerNumber", "@SQCust", customerName) + Filter("A.VendorNumber", "@SQVend", vendorName) + Filter("A.InventoryItemNumber", "@SQPart", partNumber) + Filter("A.ProjectNumber", "@SQProject", projectNumber) +
                Filter("A.ActivityGroupName", "@SQGroups", activityGroupList, true) + Filter("A.ActivityName", "@SQActivities", activityList, true) + Filter("X.AssignTo", "@SQAgents", assignToList, true);
        }

        /// <summary>The date a task is searched by: 1 its due date, else its creation date.</summary>
        private static string DateColumn(int searchByDueCreated) => searchByDueCreated == 1 ? "X.DueDate" : "X.CreatedDate";

        /// <summary>
        /// Tasks sort by due date, then activity, whichever date the search used.
        /// </summary>
        private IEnumerable<CRMActivityTaskEntity> Tasks(string filter, object values) => Query<CRMActivityTaskEntity>(TaskSelect + filter + " ORDER BY X.DueDate, X.ActivityID", values);

        public IEnumerable<ActivityEntity> CRMLoadActivity(bool isCheckedSearch, string searchText, bool isInactive)
        {
            // With the search flag off the LIKE test is skipped; with it on the text is wrapped in
            // % to match anywhere in the name. isInactive true keeps inactive rows as well.
            return Query<ActivityEntity>("SELECT * FROM tblCRMActivities WHERE (@SQInactive = 1 OR ISNULL(bitInactive, 0) = 0) AND (@SQSearch = 0 OR strActivityName LIKE @SQText) ORDER BY strActivityGroupName, strActivityName",
                new { SQInactive = isInactive, SQSearch = isCheckedSearch, SQText = "%" + searchText + "%" }, "strCreatedUser=CreatedUser,dteCreatedDate=CreatedDate");
        }

        public IEnumerable<ActivityGroupEntity> CRMLoadActivityGroup(bool isCheckedSearch, string searchText, bool isInactive)
        {
            // Same search and inactive rules as the activity list, applied to group names.
            return Query<ActivityGroupEntity>("SELECT * FROM tblCRMActivityGroups WHERE (@SQInactive = 1 OR ISNULL(bitInactive, 0) = 0) AND (@SQSearch = 0 OR strActivityGroupName LIKE @SQText) ORDER BY strActivityGroupName",
                new { SQInactive = isInactive, SQSearch = isCheckedSearch, SQText = "%" + searchText + "%" }, "bitSalesGroup=IsSalesGroup,strCreatedUser=CreatedUser,dteCreatedDate=CreatedDate");
        }

        /// <summary>The users tasks are assigned to (locked-out ones only with isInactive).</summary>
        public IEnumerable<UserEntity> CRMLoadAgent(bool isCheckedSearch, string searchText, bool isInactive)
        {
            // The search text is matched against both the login and the full name.
            return Query<UserEntity>("SELECT strUserName, strName FROM tblUsers WHERE (@SQInactive = 1 OR ISNULL(blnIsLockedOut, 0) = 0) AND (@SQSearch = 0 OR strUserName LIKE @SQText OR strName LIKE @SQText) ORDER BY strUserName",
                new { SQInactive = isInactive, SQSearch = isCheckedSearch, SQText = "%" + searchText + "%" });
        }

        public IEnumerable<VendorEntity> CRMLoadVendor() => Query<VendorEntity>("SELECT strVendName AS VendorName, strVendDesc AS VendDesc FROM tblVendors ORDER BY strVendName");

        public IEnumerable<CustomerEntity> CRMLoadCustomer() => Query<CustomerEntity>("SELECT strCustName AS CustomerName, strCustDesc AS CustomerDesc FROM tblCustomers ORDER BY strCustName");

        public IEnumerable<ProjectsPickerEntity> CRMLoadProject() => new CommonService().GetProjectsPickerData(true, false, false);

        public IEnumerable<InventoryEntity> CRMLoadInventoryEntity() => Query<InventoryEntity>("SELECT strPartNumber AS PartNumber, strDesc AS Description FROM tblInv ORDER BY strPartNumber");

        /// <summary>
        /// Status and priority lists come through their list services, so they arrive sorted by
        /// name.
        /// </summary>
        public IEnumerable<ActivityStatusEntity> CRMLoadActivityStatus() => new ActivityStatusService().GetActivityStatusList();

        public IEnumerable<ActivityPriorityEntity> CRMLoadActivityPriority() => new CRMPriorityListsService().GetActivityProrityList();

        public IEnumerable<ActivityActionsStatusEntity> CRMLoadActivityActionStatus() => new ActivityActionsStatusService().GetActivityActionsStatusList();

        /// <summary>The tasks of the filters' activities in the activity status whose due (or creation) date falls in the range.</summary>
        public IEnumerable<CRMActivityTaskEntity> GetTaskListData(string customerName, string vendorName, string partNumber, string projectNumber, string statusType, DateTime startDueDate, DateTime endDuedate, string activityGroupList, string activityList, string assignToList, int searchByDueCreated)
        {
            // Any searchByDueCreated other than 1, such as 0 or 2, searches by creation date.
            string date = DateColumn(searchByDueCreated);
            // The range covers whole days: the start is cut to midnight and the end moved to the
            // following midnight, so a task due at 18:00 on the end day is kept. Every value is
            // passed even when its filter was dropped; only the kept clauses use them.
            return Tasks(Filters(customerName, vendorName, partNumber, projectNumber, activityGroupList, activityList, assignToList) + Filter("A.ActivityStatus", "@SQStatus", statusType) + " AND " + date + " >= @SQStart AND " + date + " < @SQEnd",
                new { SQCust = customerName, SQVend = vendorName, SQPart = partNumber, SQProject = projectNumber, SQGroups = activityGroupList, SQActivities = activityList, SQAgents = assignToList, SQStatus = statusType, SQStart = startDueDate.Date, SQEnd = endDuedate.Date.AddDays(1) });
        }

        /// <summary>The filters' open (active) tasks already due on the as-at date.</summary>
        public IEnumerable<CRMActivityTaskEntity> GetOverdueListData(string customerName, string vendorName, string partNumber, string projectNumber, DateTime createDate, string activityGroupList, string activityList, string assignToList)
        {
            // The bound is midnight at the start of the as-at day, so tasks due on earlier days
            // count and those due on the as-at day itself do not; no status or range filter
            // applies.
            return Tasks(Filters(customerName, vendorName, partNumber, projectNumber, activityGroupList, activityList, assignToList) + " AND X.DueDate < @SQAsAt",
                new { SQCust = customerName, SQVend = vendorName, SQPart = partNumber, SQProject = projectNumber, SQGroups = activityGroupList, SQActivities = activityList, SQAgents = assignToList, SQAsAt = createDate.Date });
        }

        /// <summary>The filters' tasks in the activity status within the date range (the agents' productivity).</summary>
        public IEnumerable<CRMActivityTaskEntity> GetCRMProductivityTask(string customerName, string vendorName, string partNumber, string projectNumber, string activityGroupList, string activityList, string assignToList, string activityStatus, DateTime startDue, DateTime endDue, int searchByDueCreated)
        {
            // Only the argument order differs: the status moves ahead of the dates and the lists
            // come before it.
            return GetTaskListData(customerName, vendorName, partNumber, projectNumber, activityStatus, startDue, endDue, activityGroupList, activityList, assignToList, searchByDueCreated);
        }

        /// <summary>
        /// The tasks of one account of the status group: "AR" a customer, "AP" a vendor, "STK" an
        /// item, "PRJ" a project (else the customer), within the date range and activity status.
        /// </summary>
        public IEnumerable<CRMActivityTaskEntity> GetCRMStatusGroupTask(string statusGroupType, string statusGroupNumber, string activityGroupList, string activityList, string assignToList, string activityStatus, DateTime startDue, DateTime endDue, int searchByDueCreated)
        {
            // The account number fills one of the four slots and the other three are null, which
            // Filter drops; "AR" and any unknown type fall to default and filter by customer.
            // Example: ("STK", "P1") keeps only A.InventoryItemNumber = @SQPart among the account
            // filters.
            switch (statusGroupType)
            {
                case "AP": return GetTaskListData(null, statusGroupNumber, null, null, activityStatus, startDue, endDue, activityGroupList, activityList, assignToList, searchByDueCreated);
                case "STK": return GetTaskListData(null, null, statusGroupNumber, null, activityStatus, startDue, endDue, activityGroupList, activityList, assignToList, searchByDueCreated);
                case "PRJ": return GetTaskListData(null, null, null, statusGroupNumber, activityStatus, startDue, endDue, activityGroupList, activityList, assignToList, searchByDueCreated);
                default: return GetTaskListData(statusGroupNumber, null, null, null, activityStatus, startDue, endDue, activityGroupList, activityList, assignToList, searchByDueCreated);
            }
        }
    }
}
