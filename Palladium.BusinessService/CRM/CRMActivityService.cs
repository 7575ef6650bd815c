/*
 * Stores CRM activities and everything attached to them, and answers the lists and counts that the
 * CRM screens and sales documents ask for. An activity row owns its actions, its group-field
 * values, its customer notes and its files. Each save runs through one connection from Open(true)
 * and ends in Commit, and each delete removes the dependents before the activity or action itself.
 * Reads are built on two shared SELECTs, one for activities and one for actions. Both compute an
 * overdue flag from @SQToday, so every query using them passes SQToday. Optional filters become
 * AND clauses, added only for values that Filtered accepts.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;

namespace Palladium.BusinessService.CRM
{
    /// <summary>
    /// CRM activities (tblCRMActivity), the actions taken on them (tblCRMActivityActions), the
    /// values of their group's fields (tblCRMActivityFieldValues), the files attached to them
    /// (tblDocuments, strType "CRM Activity" / "CRM Action" under the activity's or action's id)
    /// and the notes kept on customers from them (tblCRMCustomerNotes). In the filters an empty
    /// value or "&lt;&lt;ALL&gt;&gt;" filters nothing.
    /// </summary>
    public class CRMActivityService : ServiceBase
    {
        /// <summary>
        /// The list value meaning "no filter". Filtered treats it the same as an empty value.
        /// </summary>
        private const string All = "<<ALL>>";
        /// <summary>
        /// The strType values in tblDocuments. With the activity or action id as text in
        /// strDocumentNumber, they pick out that row's files.
        /// </summary>
        private const string ActivityDocument = "CRM Activity", ActionDocument = "CRM Action";
        // The field values go to their own table; a new activity takes its id from the database.
        private const string ActivityMap = "CRMItemTypeOptFieldsEntities=";
        private const string NewActivityMap = "ActivityID=,CRMItemTypeOptFieldsEntities=";
        /// <summary>
        /// One list serves three uses: the insert's columns, its parameter names, and the update's
        /// SET clause. The entries must stay separated by ", " for InsertAction's parameter list to
        /// form. ActivityActionID is not in it and comes from the database.
        /// </summary>
        private const string ActionColumns = "ActivityID, ActionDescription, AssignTo, ActionType, ActionStatus, DueDate, CreatedUser, CreatedDate, SignText, UpdateDate, UpdatedUser, IsInactive, IsActionReopened, IsNotifyOnSalesDocuments, ActionReopenedUserName, IsCalendar, StartTime, EndTime";
        /// <summary>
        /// IsOverDue is 1 when the due date is before today and the action is not inactive; a null
        /// IsInactive counts as active. The inner join drops actions without an activity row. A
        /// user without a match leaves EmailId null.
        /// </summary>
        private const string ActionSelect = "SELECT X.*, A.ActivityName, A.ActivityGroupName, U.strEmail AS EmailId, CAST(CASE WHEN X.DueDate < @SQToday AND ISNULL(X.IsInactive, 0) = 0 THEN 1 ELSE 0 END AS bit) AS IsOverDue FROM tblCRMActivityActions X INNER JOIN tblCRMActivity A ON A.ActivityID = X.ActivityID LEFT JOIN tblUsers U ON U.strUserName = X.AssignTo";
        /// <summary>
        /// Every join is a left join, so an activity with no customer, vendor, item or group still
        /// appears with nulls. IsOverDue follows the same rule as for actions, using
        /// ActivityDueDate.
        /// </summary>
        private const string ActivitySelect = "SELECT A.*, C.strCustDesc AS CustomerDescription, V.strVendDesc AS VendorDescription, I.strDesc AS InventoryItemDescription, G.bitSalesGroup AS IsSalesGroup, CAST(CASE WHEN A.ActivityDueDate < @SQToday AND ISNULL(A.IsInactive, 0) = 0 THEN 1 ELSE 0 END AS bit) AS IsOverDue " +
            "FROM tblCRMActivity A LEFT JOIN tblCustomers C ON C.strCustName = A.CustomerNumber LEFT JOIN tblVendors V ON V.strVendName = A.VendorNumber LEFT JOIN tblInv I ON I.strPartNumber = A.InventoryItemNumber LEFT JOIN tblCRMActivityGroups G ON G.strActivityGroupName = A.ActivityGroupName";

        /// <summary>
        /// Returns false for null, empty, whitespace and "&lt;&lt;ALL&gt;&gt;", the values that add
        /// no condition.
        /// </summary>
        private static bool Filtered(string value) => !string.IsNullOrWhiteSpace(value) && value != All;

        public IEnumerable<string> GetUserListCRMActivity() => Values<string>("SELECT strUserName FROM tblUsers ORDER BY strUserName");

        public IEnumerable<string> GetActivityCustomerContactList(string customerName) => Values<string>("SELECT strName FROM tblCustomerContacts WHERE strCustName = @SQName ORDER BY strName", new { SQName = customerName });

        public IEnumerable<VendorContactsEntity> GetActivityVendorContactList(string vendorName) => Query<VendorContactsEntity>("SELECT lngID AS ID, strEmail AS Email FROM tblVendorContacts WHERE strVendName = @SQName ORDER BY strName", new { SQName = vendorName });

        /// <summary>The id the next activity gets.</summary>
        public string GetNextCRMActivityID() => (Scalar<long>("SELECT ISNULL(MAX(ActivityID), 0) FROM tblCRMActivity") + 1).ToString();

        /// <summary>Adds the activity with its actions, field values and files; the new activity's id.</summary>
        public string InsertCRMActivityData(CRMActivityEntity cRMActivityEntity)
        {
            long id;
            using (var db = Open(true))
            {
                // NewActivityMap leaves ActivityID and the field list out of the insert.
                db.Insert("tblCRMActivity", cRMActivityEntity, NewActivityMap);
                // The highest ActivityID read on the same connection is taken as the new
                // activity's id. It is then stamped on each action so the actions point at the new
                // activity.
                id = db.Scalar<long>("SELECT MAX(ActivityID) FROM tblCRMActivity");
                // A null action collection is treated as empty.
                foreach (var action in cRMActivityEntity.CRMActivityActionEntities ?? new ObservableCollection<CRMActivityActionEntity>())
                {
                    action.ActivityID = id;
                    InsertAction(db, action);
                }
                SaveFieldValues(db, id, cRMActivityEntity.CRMItemTypeOptFieldsEntities);
                // New files are credited to the activity's CreatedUser.
                AttachFiles(db, ActivityDocument, id, cRMActivityEntity.FileList, cRMActivityEntity.CreatedUser);
                db.Commit();
            }
            // Returns the new id as text instead of Success, so the caller learns it.
            return id.ToString();
        }

        public LatitudeLongitudeEntity GetGeoCoordByCRMActivityId(long activityId) => Single<LatitudeLongitudeEntity>("SELECT Latitude, Longitude FROM tblCRMActivity WHERE ActivityID = @SQId", new { SQId = activityId });

        /// <summary>Whether users' positions are recorded with their activities (tblCoOpts.intUserTrackingActivate: 0 no, 1 optional, 2 mandatory).</summary>
        public int IsUserTrackingActivate() => Scalar<int>("SELECT TOP 1 ISNULL(intUserTrackingActivate, 0) FROM tblCoOpts");

        /// <summary>Writes the activity over its row, with its field values and any new files.</summary>
        public string UpdateCRMActivityData(CRMActivityEntity cRMActivityEntity)
        {
            using (var db = Open(true))
            {
                // Upsert matches on ActivityID. The field values are written separately just
                // below.
                db.Upsert("tblCRMActivity", "ActivityID", cRMActivityEntity, ActivityMap);
                SaveFieldValues(db, cRMActivityEntity.ActivityID, cRMActivityEntity.CRMItemTypeOptFieldsEntities);
                AttachFiles(db, ActivityDocument, cRMActivityEntity.ActivityID, cRMActivityEntity.FileList, cRMActivityEntity.UpdatedUser);
                db.Commit();
            }
            return Success;
        }

        /// <summary>Adds the action (id 0) or writes over the one of its id, with any new files.</summary>
        public string UpdateCRMActivityActionData(CRMActivityActionEntity cRMActivityActionEntity)
        {
            using (var db = Open(true))
            {
                // ActivityActionID 0 means a new action. Its new id is stored back so the files
                // below attach to it.
                if (cRMActivityActionEntity.ActivityActionID == 0)
                    cRMActivityActionEntity.ActivityActionID = InsertAction(db, cRMActivityActionEntity);
                else
                {
                    var fields = Fields(cRMActivityActionEntity, ActionColumns + ", ActivityActionID");
                    // The SET clause is built from ActionColumns without CreatedUser and
                    // CreatedDate, giving "ActivityID = @ActivityID, ActionDescription =
                    // @ActionDescription, …". ActivityActionID was added to the parameters for the
                    // WHERE.
                    db.Execute("UPDATE tblCRMActivityActions SET " + string.Join(", ", ActionColumns.Split(',').Select(c => c.Trim()).Where(c => c != "CreatedUser" && c != "CreatedDate").Select(c => c + " = @" + c)) + " WHERE ActivityActionID = @ActivityActionID", fields);
                }
                // Files are credited to UpdatedUser, or to CreatedUser when UpdatedUser is null.
                AttachFiles(db, ActionDocument, cRMActivityActionEntity.ActivityActionID, cRMActivityActionEntity.FileList, cRMActivityActionEntity.UpdatedUser ?? cRMActivityActionEntity.CreatedUser);
                db.Commit();
            }
            return Success;
        }

        /// <summary>The activities of the groups the user may use.</summary>
        public IEnumerable<CRMActivityEntity> GetActivityListCRM(string userName)
        {
            // Only group membership counts here; no administrator flag is checked. Newest
            // activities come first.
            return Query<CRMActivityEntity>(ActivitySelect + " WHERE EXISTS (SELECT 1 FROM tblCRMActivityGroupUsers U WHERE U.strActivityGroupName = A.ActivityGroupName AND U.strUserName = @SQUser) ORDER BY A.ActivityID DESC", new { SQUser = userName, SQToday = DateTime.Today }, ActivityMap);
        }

        /// <summary>The activities the user created.</summary>
        public IEnumerable<CRMActivityEntity> GetMyActivityListCRM(string userName)
        {
            // A match on either ActivityCreatedUser or CreatedUser is enough.
            return Query<CRMActivityEntity>(ActivitySelect + " WHERE A.ActivityCreatedUser = @SQUser OR A.CreatedUser = @SQUser ORDER BY A.ActivityID DESC", new { SQUser = userName, SQToday = DateTime.Today }, ActivityMap);
        }

        /// <summary>
        /// The activities matching the filters: of the user (created by or acted on by; "&lt;&lt;ALL&gt;&gt;"
        /// for everyone's), customer, vendor, item, project, group, status, with an action in the
        /// task status, of the document and priority.
        /// </summary>
        public IEnumerable<CRMActivityEntity> GetCRMActivityFilter(string userName, string customerNumber, string vendorNumber, string itemNumber, string ProjectNumber, string activityGroupName, string activityStatus, string taskStatus, string docNumber, string activityPriority)
        {
            // ActivityFilter returns clauses that each begin with " AND ". "WHERE 1 = 1" gives
            // them something to follow even when no filter applies.
            var filter = ActivityFilter(userName, customerNumber, vendorNumber, itemNumber, ProjectNumber, activityGroupName, activityStatus, taskStatus, docNumber, activityPriority, out var values);
            return Query<CRMActivityEntity>(ActivitySelect + " WHERE 1 = 1" + filter + " ORDER BY A.ActivityID DESC", values, ActivityMap);
        }

        /// <summary>The activities matching the filters in the groups the login user belongs to, logged by others.</summary>
        public IEnumerable<CRMActivityEntity> GetCRMActivityNotificationFilter(string userName, string customerNumber, string vendorNumber, string itemNumber, string ProjectNumber, string activityGroupName, string activityStatus, string taskStatus, string docNumber, string activityPriority, string loginUserName)
        {
            var filter = ActivityFilter(userName, customerNumber, vendorNumber, itemNumber, ProjectNumber, activityGroupName, activityStatus, taskStatus, docNumber, activityPriority, out var values);
            // Added after ActivityFilter, alongside its parameters, because the query below needs
            // it.
            values["SQLogin"] = loginUserName;
            // The login user must belong to the activity's group. Activities the login user
            // created are left out; ISNULL keeps those with no creator.
            return Query<CRMActivityEntity>(ActivitySelect + " WHERE EXISTS (SELECT 1 FROM tblCRMActivityGroupUsers U WHERE U.strActivityGroupName = A.ActivityGroupName AND U.strUserName = @SQLogin) AND ISNULL(A.ActivityCreatedUser, '') <> @SQLogin" + filter + " ORDER BY A.ActivityID DESC", values, ActivityMap);
        }

        private static string ActivityFilter(string userName, string customerNumber, string vendorNumber, string itemNumber, string projectNumber, string activityGroupName, string activityStatus, string taskStatus, string docNumber, string activityPriority, out Dictionary<string, object> values)
        {
            // SQToday is always present because ActivitySelect needs it, whatever filters apply.
            var parameters = new Dictionary<string, object> { ["SQToday"] = DateTime.Today };
            // The out parameter is assigned from a local dictionary because C# does not let a
            // local function use an out parameter.
            values = parameters;
            string filter = "";
            // Adds the parameter and condition only when Filtered accepts the value. For example,
            // customer "C100" adds " AND A.CustomerNumber = @SQCustomer", while "<<ALL>>" adds
            // nothing.
            void Add(string value, string name, string condition)
            {
                if (!Filtered(value)) return;
                parameters[name] = value;
                filter += " AND " + condition;
            }
            // The user matches as the creator or as the assignee of any action. The parentheses
            // keep the OR from escaping the AND chain.
            Add(userName, "SQUser", "(A.ActivityCreatedUser = @SQUser OR EXISTS (SELECT 1 FROM tblCRMActivityActions X WHERE X.ActivityID = A.ActivityID AND X.AssignTo = @SQUser))");
            Add(customerNumber, "SQCustomer", "A.CustomerNumber = @SQCustomer");
            Add(vendorNumber, "SQVendor", "A.VendorNumber = @SQVendor");
            Add(itemNumber, "SQItem", "A.InventoryItemNumber = @SQItem");
            Add(projectNumber, "SQProject", "A.ProjectNumber = @SQProject");
            Add(activityGroupName, "SQGroup", "A.ActivityGroupName = @SQGroup");
            Add(activityStatus, "SQStatus", "A.ActivityStatus = @SQStatus");
            // Matches an activity when any one of its actions has this status.
            Add(taskStatus, "SQTaskStatus", "EXISTS (SELECT 1 FROM tblCRMActivityActions X WHERE X.ActivityID = A.ActivityID AND X.ActionStatus = @SQTaskStatus)");
            Add(docNumber, "SQDoc", "A.TransactionNumber = @SQDoc");
            Add(activityPriority, "SQPriority", "A.ActivityPriority = @SQPriority");
            return filter;
        }

        public IEnumerable<CRMActivityEntity> GetActivityListByIDCRM(long activityID, string userName)
        {
            // The list holds the one activity, or nothing when the id is unknown.
            return Query<CRMActivityEntity>(ActivitySelect + " WHERE A.ActivityID = @SQId", new { SQId = activityID, SQToday = DateTime.Today }, ActivityMap);
        }

        public IEnumerable<DocumentsEntity> GetActivityDocuments(long activityID) => Documents(ActivityDocument, activityID);

        public IEnumerable<CRMActivityActionEntity> GetActivityActionsListByID(long activityID) => Query<CRMActivityActionEntity>(ActionSelect + " WHERE X.ActivityID = @SQId ORDER BY X.ActivityActionID", new { SQId = activityID, SQToday = DateTime.Today });

        public IEnumerable<string> GetActivityGroupUsers(string ActivityGroupName) => Values<string>("SELECT strUserName FROM tblCRMActivityGroupUsers WHERE strActivityGroupName = @SQGroup ORDER BY strUserName", new { SQGroup = ActivityGroupName });

        public IEnumerable<CRMActivityActionEntity> GetActivityActionsList() => Query<CRMActivityActionEntity>(ActionSelect + " ORDER BY X.ActivityActionID DESC", new { SQToday = DateTime.Today });

        /// <summary>The actions matching the filters: assigned to the user ("&lt;&lt;ALL&gt;&gt;" for everyone's), on activities of the customer, vendor, item, project and group, in the action status, of the document, and overdue when the task status says so.</summary>
        public IEnumerable<CRMActivityActionEntity> GetActivityActionsListFilter(string userName, string customerNumber, string vendorNumber, string inventoryItemNumber, string projectNumber, string activityGroupName, string actionStatus, string taskStatus, string docNumber)
        {
            // Built separately from ActivityFilter because here the user is the assignee and the
            // status belongs to the action.
            var values = new Dictionary<string, object> { ["SQToday"] = DateTime.Today };
            string filter = "";
            void Add(string value, string name, string condition)
            {
                if (!Filtered(value)) return;
                values[name] = value;
                filter += " AND " + condition;
            }
            Add(userName, "SQUser", "X.AssignTo = @SQUser");
            Add(customerNumber, "SQCustomer", "A.CustomerNumber = @SQCustomer");
            Add(vendorNumber, "SQVendor", "A.VendorNumber = @SQVendor");
            Add(inventoryItemNumber, "SQItem", "A.InventoryItemNumber = @SQItem");
            Add(projectNumber, "SQProject", "A.ProjectNumber = @SQProject");
            Add(activityGroupName, "SQGroup", "A.ActivityGroupName = @SQGroup");
            Add(actionStatus, "SQStatus", "X.ActionStatus = @SQStatus");
            Add(docNumber, "SQDoc", "A.TransactionNumber = @SQDoc");
            // taskStatus filters only when it contains "Overdue", in any case, applying the same
            // rule as IsOverDue. For example, "Overdue Tasks" keeps only past-due active actions,
            // while any other status filters nothing.
            if (Filtered(taskStatus) && taskStatus.IndexOf("Overdue", StringComparison.OrdinalIgnoreCase) >= 0)
                filter += " AND X.DueDate < @SQToday AND ISNULL(X.IsInactive, 0) = 0";
            // Actions due soonest come first; the id settles ties.
            return Query<CRMActivityActionEntity>(ActionSelect + " WHERE 1 = 1" + filter + " ORDER BY X.DueDate, X.ActivityActionID", values);
        }

        public IEnumerable<CRMActivityActionEntity> GetMyActivityActionsList(string userName) => Query<CRMActivityActionEntity>(ActionSelect + " WHERE X.AssignTo = @SQUser ORDER BY X.DueDate, X.ActivityActionID", new { SQUser = userName, SQToday = DateTime.Today });

        public IEnumerable<DocumentsEntity> GetActivityActionDocuments(long activityActionID) => Documents(ActionDocument, activityActionID);

        /// <summary>Removes the activity with its actions, field values, notes and files.</summary>
        public string DeleteCRMActivtiy(CRMActivityEntity selectedCRMActivityEntity)
        {
            // Holds the id both as a number and as text, since tblDocuments stores document
            // numbers as text.
            var id = new { SQId = selectedCRMActivityEntity.ActivityID, SQIdText = selectedCRMActivityEntity.ActivityID.ToString(), SQType = ActivityDocument, SQActionType = ActionDocument };
            using (var db = Open(true))
            {
                // Action files go first, while the actions still exist to supply their ids. Once
                // the actions were deleted, those files could no longer be found by this query.
                db.Execute("DELETE FROM tblDocuments WHERE strType = @SQActionType AND strDocumentNumber IN (SELECT CAST(ActivityActionID AS nvarchar(20)) FROM tblCRMActivityActions WHERE ActivityID = @SQId)", id);
                db.Execute("DELETE FROM tblDocuments WHERE strType = @SQType AND strDocumentNumber = @SQIdText", id);
                // Notes, field values and actions are removed before the activity row itself.
                foreach (string table in new[] { "tblCRMCustomerNotes", "tblCRMActivityFieldValues", "tblCRMActivityActions", "tblCRMActivity" })
                    db.Execute("DELETE FROM " + table + " WHERE ActivityID = @SQId", id);
                db.Commit();
            }
            return Success;
        }

        public IEnumerable<CustomerEntity> GetCustomerDetailsbyNumber(string customerName) => Query<CustomerEntity>("SELECT * FROM tblCustomers WHERE strCustName = @SQName", new { SQName = customerName });

        public string UpdateCRMActivityActionStatus(CRMActivityActionEntity selectedCRMActivityActionEntity)
        {
            // Changes only the status and reopen fields, stamping the updating user and the
            // current time.
            Execute("UPDATE tblCRMActivityActions SET ActionStatus = @SQStatus, IsActionReopened = @SQReopened, ActionReopenedUserName = @SQReopenedBy, UpdatedUser = @SQUser, UpdateDate = @SQNow WHERE ActivityActionID = @SQId",
                new { SQStatus = selectedCRMActivityActionEntity.ActionStatus, SQReopened = selectedCRMActivityActionEntity.IsActionReopened, SQReopenedBy = selectedCRMActivityActionEntity.ActionReopenedUserName, SQUser = selectedCRMActivityActionEntity.UpdatedUser, SQNow = DateTime.Now, SQId = selectedCRMActivityActionEntity.ActivityActionID });
            return Success;
        }

        public string DeleteCRMActivityAction(CRMActivityActionEntity selectedCRMActivityActionEntity)
        {
            var id = new { SQId = selectedCRMActivityActionEntity.ActivityActionID, SQIdText = selectedCRMActivityActionEntity.ActivityActionID.ToString(), SQType = ActionDocument };
            using (var db = Open(true))
            {
                // The action's files and its customer notes are removed before the action row.
                db.Execute("DELETE FROM tblDocuments WHERE strType = @SQType AND strDocumentNumber = @SQIdText", id);
                db.Execute("DELETE FROM tblCRMCustomerNotes WHERE ActivityActionId = @SQId", id);
                db.Execute("DELETE FROM tblCRMActivityActions WHERE ActivityActionID = @SQId", id);
                db.Commit();
            }
            return Success;
        }

        public string GetUserEmailID(string userName) => Scalar<string>("SELECT strEmail FROM tblUsers WHERE strUserName = @SQUser", new { SQUser = userName });

        /// <summary>How many active CRM activities the customer has, as text.</summary>
        public string GetCRMCustomerDetails(string customerName) => Scalar<int>("SELECT COUNT(*) FROM tblCRMActivity WHERE CustomerNumber = @SQName AND ISNULL(IsInactive, 0) = 0", new { SQName = customerName }).ToString();

        /// <summary>How many active CRM activities the customer has on the document, as text.</summary>
        public string GetCRMCustomerByDocDetails(string customerName, string docnumber)
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblCRMActivity WHERE CustomerNumber = @SQName AND TransactionNumber = @SQDoc AND ISNULL(IsInactive, 0) = 0", new { SQName = customerName, SQDoc = docnumber }).ToString();
        }

        /// <summary>Writes the user's note on the action (and whether it was read).</summary>
        public string UpdateCRMActionCustomerNote(CRMCustomerNoteEntitiy cRMCustomerNoteEntitiy)
        {
            // The row is matched by action and user. If there is no such row nothing changes;
            // InsertCRMActionCustomerNote adds one.
            Execute("UPDATE tblCRMCustomerNotes SET CustomerNote = @CustomerNote, IsRead = @IsRead, PoupModule = @PoupModule WHERE ActivityActionId = @ActivityActionId AND UserName = @UserName",
                Fields(cRMCustomerNoteEntitiy, "CustomerNote,IsRead,PoupModule,ActivityActionId,UserName"));
            return Success;
        }

        public string InsertCRMActionCustomerNote(CRMCustomerNoteEntitiy cRMCustomerNoteEntitiy)
        {
            // Inserts the entity as it stands, with no column map.
            using (var db = Open())
                db.Insert("tblCRMCustomerNotes", cRMCustomerNoteEntitiy);
            return Success;
        }

        /// <summary>
        /// The actions on the customer's activities that ask to be shown on sales documents, given
        /// to or made by the user, and not yet read by the user.
        /// </summary>
        public IEnumerable<CRMActivityActionEntity> GetCRMActionCustomerNote(string userName, string customerName)
        {
            // An action stays listed until the user has a note on it with IsRead = 1. A missing
            // note, or one not marked read, keeps it showing.
            return Query<CRMActivityActionEntity>(ActionSelect + " WHERE A.CustomerNumber = @SQCustomer AND X.IsNotifyOnSalesDocuments = 1 AND (X.AssignTo = @SQUser OR X.CreatedUser = @SQUser) " +
                "AND NOT EXISTS (SELECT 1 FROM tblCRMCustomerNotes N WHERE N.ActivityActionId = X.ActivityActionID AND N.UserName = @SQUser AND N.IsRead = 1) ORDER BY X.ActivityActionID",
                new { SQUser = userName, SQCustomer = customerName, SQToday = DateTime.Today });
        }

        /// <summary>Everyone with an e-mail address: customer and vendor contacts and users.</summary>
        public IEnumerable<ContactsEntity> GetContactDetails()
        {
            // Column names come from the first SELECT. ORDER BY 2 sorts by the name column, and
            // UNION ALL keeps duplicates.
            return Query<ContactsEntity>("SELECT strEmail AS EmailID, strName AS Name, 'Customer' AS ContactFrom FROM tblCustomerContacts WHERE ISNULL(strEmail, '') <> '' " +
                "UNION ALL SELECT strEmail, strName, 'Vendor' FROM tblVendorContacts WHERE ISNULL(strEmail, '') <> '' " +
                "UNION ALL SELECT strEmail, strUserName, 'User' FROM tblUsers WHERE ISNULL(strEmail, '') <> '' ORDER BY 2");
        }

        /// <summary>The group's active fields, with the activity's values when it is being edited.</summary>
        public IEnumerable<CRMItemTypeOptFieldsEntity> GetActivityUserFieldListByID(string activityGroupName, bool isEdit, long activityID)
        {
            // The LEFT JOIN keeps fields that have no value. When isEdit is false, Value is null
            // even if one is stored. Inactive fields are hidden.
            return Query<CRMItemTypeOptFieldsEntity>("SELECT F.*, CASE WHEN @SQEdit = 1 THEN V.Value END AS Value FROM tblCRMActivityGroupFields F LEFT JOIN tblCRMActivityFieldValues V ON V.FieldId = F.FieldId AND V.ActivityID = @SQId " +
                "WHERE F.strActivityGroupName = @SQGroup AND ISNULL(F.IsInactive, 0) = 0 ORDER BY F.DisplayOrder, F.FieldId", new { SQGroup = activityGroupName, SQEdit = isEdit, SQId = activityID });
        }

        public string DeleteCRMActivitiesUserFields(long fieldId, long activityId)
        {
            Execute("DELETE FROM tblCRMActivityFieldValues WHERE FieldId = @SQFieldId AND ActivityID = @SQId", new { SQFieldId = fieldId, SQId = activityId });
            return Success;
        }

        /// <summary>The sales group's funnel: each of its activities by pipeline percentage, with how many active CRM activities stand at it and their value.</summary>
        public IEnumerable<CRMFunnelChartEntity> GetSalesGroupFunnelChartListCRM(string groupName)
        {
            // Each active activity of the group gets a count and a value total over its active
            // logged activities. The total is 0 when there are none, and rows are sorted from the
            // lowest pipeline percentage up.
            return Query<CRMFunnelChartEntity>("SELECT S.strActivityName AS ActivityName, S.decSalesPipelinePercentage AS SalesPipelinePercentage, " +
                "(SELECT COUNT(*) FROM tblCRMActivity A WHERE A.ActivityGroupName = S.strActivityGroupName AND A.ActivityName = S.strActivityName AND ISNULL(A.IsInactive, 0) = 0) AS ActivityCount, " +
                "(SELECT ISNULL(SUM(A.ValueText), 0) FROM tblCRMActivity A WHERE A.ActivityGroupName = S.strActivityGroupName AND A.ActivityName = S.strActivityName AND ISNULL(A.IsInactive, 0) = 0) AS Value " +
                "FROM tblCRMActivities S WHERE S.strActivityGroupName = @SQGroup AND ISNULL(S.bitInactive, 0) = 0 ORDER BY S.decSalesPipelinePercentage, S.strActivityName", new { SQGroup = groupName });
        }

        /// <summary>Moves the customer's activities from a document to the one it became (a quote made an order or invoice).</summary>
        public string UpdateCRMDocumentDetails(string newDocNumber, string oldDocNumber, string docType, string custName, string userName)
        {
            // Only activities matching both the old document number and the customer are moved,
            // stamped with the user and the current time.
            Execute("UPDATE tblCRMActivity SET TransactionNumber = @SQNew, UpdatedUser = @SQUser, UpdatedDate = @SQNow WHERE TransactionNumber = @SQOld AND CustomerNumber = @SQCustomer",
                new { SQNew = newDocNumber, SQOld = oldDocNumber, SQCustomer = custName, SQUser = userName, SQNow = DateTime.Now });
            return Success;
        }

        public IEnumerable<CRMNotificationEntiry> GetAllCRMNotificationFieldLists() => Query<CRMNotificationEntiry>("SELECT * FROM tblCRMNotificationSettings");

        /// <summary>
        /// Inserts the action and returns its id: the highest ActivityActionID under its activity,
        /// read on the same connection.
        /// </summary>
        private static int InsertAction(Db db, CRMActivityActionEntity action)
        {
            var fields = Fields(action, ActionColumns);
            // A null CreatedDate becomes the current time.
            fields["CreatedDate"] = fields["CreatedDate"] ?? DateTime.Now;
            // The Replace turns the column list into parameter names. For example, "ActivityID,
            // ActionDescription" becomes "@ActivityID, @ActionDescription".
            db.Execute("INSERT INTO tblCRMActivityActions (" + ActionColumns + ") VALUES (@" + ActionColumns.Replace(", ", ", @") + ")", fields);
            return db.Scalar<int>("SELECT MAX(ActivityActionID) FROM tblCRMActivityActions WHERE ActivityID = @SQId", new { SQId = action.ActivityID });
        }

        private static void SaveFieldValues(Db db, long activityId, ObservableCollection<CRMItemTypeOptFieldsEntity> fields)
        {
            // A null list leaves the stored values untouched. An empty list still runs the delete
            // and clears them all.
            if (fields == null) return;
            // All of the activity's values are removed and the list is written again, so a field
            // absent from the list loses its value.
            db.Execute("DELETE FROM tblCRMActivityFieldValues WHERE ActivityID = @SQId", new { SQId = activityId });
            foreach (var field in fields)
                db.Execute("INSERT INTO tblCRMActivityFieldValues (ActivityID, FieldId, Value) VALUES (@SQId, @SQFieldId, @SQValue)", new { SQId = activityId, SQFieldId = field.FieldId, SQValue = field.Value });
        }

        /// <summary>Stores the files named in the list that exist on disk and are not attached yet.</summary>
        private static void AttachFiles(Db db, string type, long id, IEnumerable<string> files, string userName)
        {
            // A null list attaches nothing, and paths that do not exist on disk are skipped. Each
            // file's whole content is read into memory.
            foreach (string path in (files ?? Enumerable.Empty<string>()).Where(File.Exists))
            {
                var file = new { SQNumber = id.ToString(), SQType = type, SQName = Path.GetFileName(path), SQExt = Path.GetExtension(path), SQFile = File.ReadAllBytes(path), SQNow = DateTime.Now, SQUser = userName, SQSize = new FileInfo(path).Length };
                // Files are matched by type, owner id and file name. A file whose name is already
                // attached is not stored again, even if its content differs.
                if (db.Scalar<int>("SELECT COUNT(*) FROM tblDocuments WHERE strType = @SQType AND strDocumentNumber = @SQNumber AND strFileName = @SQName", file) == 0)
                    db.Execute("INSERT INTO tblDocuments (strDocumentNumber, strType, strFileName, strExtension, varFile, dteModified, strUserName, intSize) VALUES (@SQNumber, @SQType, @SQName, @SQExt, @SQFile, @SQNow, @SQUser, @SQSize)", file);
            }
        }

        private IEnumerable<DocumentsEntity> Documents(string type, long id)
        {
            // The id is converted to text to match strDocumentNumber. Files come back in file-name
            // order.
            return Query<DocumentsEntity>("SELECT strFileName AS FileName, varFile AS [File] FROM tblDocuments WHERE strType = @SQType AND strDocumentNumber = @SQNumber ORDER BY strFileName", new { SQType = type, SQNumber = id.ToString() });
        }
    }
}
