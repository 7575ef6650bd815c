/*
 * Keeps CRM activity groups and everything tied to them: the users allowed into each group, the
 * activities named within it, and the extra fields its activities carry. All of these are linked
 * by the group's name text. ActivityGroupService leaves plain listing, lookup, insert and update
 * of the group row to its CRMListService base. It adds the cascades a name key needs: a rename
 * rewrites the name in every dependent table, and a delete removes the dependents before the group
 * row. ActivityService keys each activity by activity name plus group name. Both services build
 * per-user lists from an administrator flag or a matching row in tblCRMActivityGroupUsers.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.CRM
{
    /// <summary>
    /// CRM activity groups (tblCRMActivityGroups), the users who may use each
    /// (tblCRMActivityGroupUsers) and the fields each group's activities carry
    /// (tblCRMActivityGroupFields).
    /// </summary>
    public class ActivityGroupService : CRMListService<ActivityGroupEntity>
    {
        /// <summary>
        /// Pairs database columns with entity properties. It is handed to the base and also used by
        /// ForUser's query to map its rows.
        /// </summary>
        private const string GroupMap = "bitSalesGroup=IsSalesGroup,strCreatedUser=CreatedUser,dteCreatedDate=CreatedDate";

        /// <summary>
        /// The base is given the table, the key column holding the group name, and the column map.
        /// </summary>
        public ActivityGroupService() : base("tblCRMActivityGroups", "strActivityGroupName", GroupMap) { }

        /// <summary>
        /// These are the group columns this class supplies to the base as Columns. The creation
        /// columns in GroupMap are not among them.
        /// </summary>
        protected override string Columns => "strActivityGroupDescription,bitSalesGroup,bitInactive,strUpdatedUser,dteUpdatedDate";

        public IEnumerable<ActivityGroupEntity> GetActivityGroupList() => List();
        public ActivityGroupEntity GetActivityGroupListByName(ActivityGroupEntity activityGroupEntity) => ByName(activityGroupEntity.ActivityGroupName);
        public string InsertActivityGroup(ActivityGroupEntity activityGroupEntity) => Insert(activityGroupEntity);
        /// <summary>
        /// The same name is passed as both old and new key, so this call edits details without
        /// renaming.
        /// </summary>
        public string UpdateActivityGroup(ActivityGroupEntity activityGroupEntity) => Update(activityGroupEntity, null, activityGroupEntity.ActivityGroupName);

        /// <summary>Renames the group (from OldGroupName) with its details, and carries the new name to its users, activities, fields and logged activities.</summary>
        public string UpdateActivityGroupName(ActivityGroupEntity activityGroupEntity)
        {
            // When OldGroupName is empty, the current name counts as the old one. The cascade
            // below then sets each name to itself and changes nothing.
            string oldName = string.IsNullOrEmpty(activityGroupEntity.OldGroupName) ? activityGroupEntity.ActivityGroupName : activityGroupEntity.OldGroupName;
            // The group row is renamed by the base before the connection below is opened, so this
            // step is outside that Commit.
            Update(activityGroupEntity, oldName, activityGroupEntity.ActivityGroupName);
            var names = new { SQNew = activityGroupEntity.ActivityGroupName, SQOld = oldName };
            using (var db = Open(true))
            {
                // Each of these three tables keys the group by strActivityGroupName. For example,
                // renaming "Sales" to "Leads" rewrites every "Sales" row in them to "Leads".
                foreach (string table in new[] { "tblCRMActivityGroupUsers", "tblCRMActivities", "tblCRMActivityGroupFields" })
                    db.Execute("UPDATE " + table + " SET strActivityGroupName = @SQNew WHERE strActivityGroupName = @SQOld", names);
                // Logged activities name the column ActivityGroupName without the str prefix, so
                // they need their own statement.
                db.Execute("UPDATE tblCRMActivity SET ActivityGroupName = @SQNew WHERE ActivityGroupName = @SQOld", names);
                db.Commit();
            }
            return Success;
        }

        /// <summary>Removes the group with its users, activities and fields.</summary>
        public string DeleteActivityGroup(ActivityGroupEntity activityGroupEntity)
        {
            using (var db = Open(true))
            {
                // The group row is deleted last, after its users, activities and fields, all in
                // one connection with one Commit.
                foreach (string table in new[] { "tblCRMActivityGroupUsers", "tblCRMActivities", "tblCRMActivityGroupFields", "tblCRMActivityGroups" })
                    db.Execute("DELETE FROM " + table + " WHERE strActivityGroupName = @SQName", new { SQName = activityGroupEntity.ActivityGroupName });
                db.Commit();
            }
            return Success;
        }

        public IEnumerable<string> GetUserList() => Values<string>("SELECT strUserName FROM tblUsers ORDER BY strUserName");

        /// <summary>The users the group is open to.</summary>
        public IEnumerable<string> GetUserName(string actvityGroupName) => Values<string>("SELECT strUserName FROM tblCRMActivityGroupUsers WHERE strActivityGroupName = @SQName ORDER BY strUserName", new { SQName = actvityGroupName });

        /// <summary>The users the group is not open to.</summary>
        public IEnumerable<string> GetUserNoAccessList(string actvityGroupName)
        {
            // Every user in tblUsers not listed for the group, in name order. For a group with no
            // users this is everyone.
            return Values<string>("SELECT strUserName FROM tblUsers WHERE strUserName NOT IN (SELECT strUserName FROM tblCRMActivityGroupUsers WHERE strActivityGroupName = @SQName) ORDER BY strUserName", new { SQName = actvityGroupName });
        }

        public string DeleteActivityGroupUsers(string actvityGroupName)
        {
            Execute("DELETE FROM tblCRMActivityGroupUsers WHERE strActivityGroupName = @SQName", new { SQName = actvityGroupName });
            return Success;
        }

        /// <summary>
        /// Each entity carries its own group name, so one call can add users to several groups.
        /// Nothing here looks for a pair that already exists.
        /// </summary>
        public string InsertToActivityGroupUsers(IEnumerable<ActivityGroupUserEntity> activityGroupUserEntities)
        {
            using (var db = Open(true))
            {
                foreach (var user in activityGroupUserEntities)
                    db.Execute("INSERT INTO tblCRMActivityGroupUsers (strActivityGroupName, strUserName) VALUES (@SQGroup, @SQUser)", new { SQGroup = user.ActivityGroupName, SQUser = user.UserName });
                db.Commit();
            }
            return Success;
        }

        /// <summary>
        /// Hands the query to a new ActivityService, so both classes read activities the same way.
        /// </summary>
        public IEnumerable<ActivityEntity> GetActivityListByGroupName(string actvityGroupName) => new ActivityService().GetActivityListByGroupName(actvityGroupName);

        /// <summary>The groups the user may use (an administrator every group).</summary>
        public IEnumerable<ActivityGroupEntity> GetActivityGroupbyUser(bool isAdmin, string userName) => ForUser(isAdmin, userName, "");

        /// <summary>The sales groups the user may use (an administrator every one).</summary>
        public IEnumerable<ActivityGroupEntity> GetActivitySalesGroupbyUser(bool isAdmin, string userName) => ForUser(isAdmin, userName, " AND G.bitSalesGroup = 1");

        private IEnumerable<ActivityGroupEntity> ForUser(bool isAdmin, string userName, string filter)
        {
            return Query<ActivityGroupEntity>("SELECT G.* FROM tblCRMActivityGroups G WHERE (@SQAdmin = 1 OR EXISTS (SELECT 1 FROM tblCRMActivityGroupUsers U WHERE U.strActivityGroupName = G.strActivityGroupName AND U.strUserName = @SQUser))" + filter + " ORDER BY G.strActivityGroupName",
                new { SQAdmin = isAdmin, SQUser = userName }, GroupMap);
        }

        /// <summary>Stores the group's fields: a field with an id is edited, one without is added.</summary>
        public string SaveUserFieldsItemType(string userName, List<CRMItemTypeOptFieldsEntity> optFieldsList, string activityGroupName)
        {
            using (var db = Open(true))
            {
                // Starts from the group's highest DisplayOrder, or 0 when it has no fields, so
                // each new field sorts after the existing ones.
                int order = db.Scalar<int>("SELECT ISNULL(MAX(DisplayOrder), 0) FROM tblCRMActivityGroupFields WHERE strActivityGroupName = @SQGroup", new { SQGroup = activityGroupName });
                foreach (var field in optFieldsList)
                {
                    // order is bumped for every field, but only inserts store it. With a maximum
                    // of 3 and the list [existing, new, new], the new fields get 5 and 6.
                    var values = new { SQGroup = activityGroupName, SQFieldId = field.FieldId, SQDesc = field.Description, SQType = field.FieldType, SQList = field.ItemList, SQMandatory = field.IsMandatory, SQInactive = field.IsInactive, SQUser = userName, SQNow = DateTime.Now, SQOrder = ++order };
                    // FieldId above 0 means an existing field, and the update also matches the
                    // group, so an id from another group changes nothing. New fields get their
                    // FieldId from the database.
                    if (field.FieldId > 0)
                        db.Execute("UPDATE tblCRMActivityGroupFields SET Description = @SQDesc, FieldType = @SQType, ItemList = @SQList, IsMandatory = @SQMandatory, IsInactive = @SQInactive, UpdatedBy = @SQUser, UpdatedDate = @SQNow WHERE FieldId = @SQFieldId AND strActivityGroupName = @SQGroup", values);
                    else
                        db.Execute("INSERT INTO tblCRMActivityGroupFields (strActivityGroupName, Description, FieldType, ItemList, IsMandatory, IsInactive, DisplayOrder, CreatedBy, CreatedDate) VALUES (@SQGroup, @SQDesc, @SQType, @SQList, @SQMandatory, @SQInactive, @SQOrder, @SQUser, @SQNow)", values);
                }
                db.Commit();
            }
            return Success;
        }

        public IEnumerable<CRMItemTypeOptFieldsEntity> GetCRMActivityGroupUserFields(string activityGroupName)
        {
            // FieldId breaks ties between fields that share a DisplayOrder.
            return Query<CRMItemTypeOptFieldsEntity>("SELECT * FROM tblCRMActivityGroupFields WHERE strActivityGroupName = @SQGroup ORDER BY DisplayOrder, FieldId", new { SQGroup = activityGroupName });
        }

        public string DeleteUserFieldsItemType(long fieldid, string activityGroupName)
        {
            // Removes only the field's definition, and only when it belongs to the named group.
            Execute("DELETE FROM tblCRMActivityGroupFields WHERE FieldId = @SQFieldId AND strActivityGroupName = @SQGroup", new { SQFieldId = fieldid, SQGroup = activityGroupName });
            return Success;
        }
    }

    /// <summary>The activities of the CRM groups (tblCRMActivities), each named within its group.</summary>
    public class ActivityService : ServiceBase
    {
        /// <summary>
        /// Maps the creation columns to the entity's CreatedUser and CreatedDate properties.
        /// </summary>
        private const string Map = "strCreatedUser=CreatedUser,dteCreatedDate=CreatedDate";

        public IEnumerable<ActivityEntity> GetActivityList() => Query<ActivityEntity>("SELECT * FROM tblCRMActivities ORDER BY strActivityGroupName, strActivityName", null, Map);

        public ActivityEntity GetActivityListByName(ActivityEntity activityEntity)
        {
            // An activity is identified by its name within its group. The same name may appear in
            // other groups.
            return Single<ActivityEntity>("SELECT * FROM tblCRMActivities WHERE strActivityName = @SQName AND strActivityGroupName = @SQGroup", new { SQName = activityEntity.ActivityName, SQGroup = activityEntity.ActivityGroupName }, Map);
        }

        public string InsertActivity(ActivityEntity activityEntity)
        {
            // Appending the update columns with nothing after "=" keeps them out of the insert, in
            // the same way the map leaves out other properties.
            using (var db = Open())
                db.Insert("tblCRMActivities", activityEntity, Map + ",strUpdatedUser=,dteUpdatedDate=");
            return Success;
        }

        public string UpdateActivity(ActivityEntity activityEntity)
        {
            // The name and group form only the WHERE key, so this cannot rename or move an
            // activity. Parameter names match the column names given to Fields.
            Execute("UPDATE tblCRMActivities SET strActivityDescription = @strActivityDescription, decSalesPipelinePercentage = @decSalesPipelinePercentage, bitInactive = @bitInactive, strUpdatedUser = @strUpdatedUser, dteUpdatedDate = @dteUpdatedDate WHERE strActivityName = @strActivityName AND strActivityGroupName = @strActivityGroupName",
                Fields(activityEntity, "strActivityName,strActivityGroupName,strActivityDescription,decSalesPipelinePercentage,bitInactive,strUpdatedUser,dteUpdatedDate"));
            return Success;
        }

        public string DeleteActivity(ActivityEntity activityEntity)
        {
            Execute("DELETE FROM tblCRMActivities WHERE strActivityName = @SQName AND strActivityGroupName = @SQGroup", new { SQName = activityEntity.ActivityName, SQGroup = activityEntity.ActivityGroupName });
            return Success;
        }

        public IEnumerable<ActivityEntity> GetActivityListByGroupName(string activityGroupName) => Query<ActivityEntity>("SELECT * FROM tblCRMActivities WHERE strActivityGroupName = @SQGroup ORDER BY strActivityName", new { SQGroup = activityGroupName }, Map);

        /// <summary>The activities of the groups the user may use (an administrator every group's).</summary>
        public IEnumerable<ActivityEntity> GetActivityListbyUser(bool isAdmin, string userName)
        {
            // An administrator gets every activity. Anyone else gets the activities of groups
            // listing the user. The output is sorted by group, then activity name.
            return Query<ActivityEntity>("SELECT A.* FROM tblCRMActivities A WHERE @SQAdmin = 1 OR EXISTS (SELECT 1 FROM tblCRMActivityGroupUsers U WHERE U.strActivityGroupName = A.strActivityGroupName AND U.strUserName = @SQUser) ORDER BY A.strActivityGroupName, A.strActivityName",
                new { SQAdmin = isAdmin, SQUser = userName }, Map);
        }

        /// <summary>How many logged CRM activities are of the activity, as text.</summary>
        public string CheckIsActivityinUse(string activityName, string activityGroupName)
        {
            // Counts logged activities in tblCRMActivity carrying this activity and group name. It
            // returns "0" when the activity is unused.
            return Scalar<int>("SELECT COUNT(*) FROM tblCRMActivity WHERE ActivityName = @SQName AND ActivityGroupName = @SQGroup", new { SQName = activityName, SQGroup = activityGroupName }).ToString();
        }
    }

    /// <summary>
    /// Supplies the field types that can be chosen for user-defined CRM fields.
    /// </summary>
    public class CRMAddUserDefineFieldService : ServiceBase
    {
        /// <summary>
        /// Reads each type's ID and name in ID order.
        /// </summary>
        public IEnumerable<FieldTypeMasterEntity> GetFieldTypeList() => Query<FieldTypeMasterEntity>("SELECT ID, FieldType FROM tblFieldTypeMaster ORDER BY ID");
    }
}
