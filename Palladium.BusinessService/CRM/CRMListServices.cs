/*
 * A generic base runs the list, lookup, insert, update and delete statements for one name-keyed
 * table, and each subclass supplies only its table, key column, column-to-property map and the
 * columns an edit writes. The subclasses' public methods hand the entity, or the name read from
 * it, straight to the base. Table, key and column names are joined into the SQL text, while names
 * and values travel as parameters. Insert, update and delete return Success whenever their
 * statement does not throw, however many rows it touched.
 */
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.CRM
{
    /// <summary>
    /// The CRM lists kept by name: a new name is added (SQL Server refuses one that exists), an edit
    /// keeps the created stamp and sets the updated one, a delete removes the name.
    /// </summary>
    public abstract class CRMListService<T> : ServiceBase where T : new()
    {
        /// <summary>
        /// _table and _key are spliced into every statement, so they must be bare identifiers; _map
        /// goes to every read and write so columns pair with the same properties both ways.
        /// </summary>
        private readonly string _table, _key, _map;

        protected CRMListService(string table, string key, string map)
        {
            _table = table;
            _key = key;
            _map = map;
        }

        protected IEnumerable<T> List() => Query<T>("SELECT * FROM " + _table + " ORDER BY " + _key, null, _map);

        protected T ByName(string name) => Single<T>("SELECT * FROM " + _table + " WHERE " + _key + " = @SQName", new { SQName = name }, _map);

        protected string Insert(T entity)
        {
            // The map given here is the read map plus strUpdatedUser and dteUpdatedDate entries
            // that name no property; the connection is disposed as soon as the insert returns.
            using (var db = Open())
                db.Insert(_table, entity, _map + ",strUpdatedUser=,dteUpdatedDate=");
            return Success;
        }

        /// <summary>Writes the entity over the row named oldName (its own name when not renamed).</summary>
        protected string Update(T entity, string oldName, string newName)
        {
            // Each name in Columns becomes both a column and a parameter name after splitting on
            // ',', so entries must carry no spaces; the created columns are never listed, so an
            // edit leaves them untouched.
            var fields = Fields(entity, _key + "," + Columns, _map);
            // A blank oldName falls back to the new name, so ActionsTypeService, which passes
            // null, matches the row by its current name; with oldName "Open" and newName "Pending"
            // the row named Open is renamed to Pending.
            fields["SQOldName"] = string.IsNullOrEmpty(oldName) ? newName : oldName;
            // For ActionsTypeService this builds UPDATE tblCRMActionTypes SET strActionType =
            // @strActionType, strActionDescription = @strActionDescription, ... WHERE
            // strActionType = @SQOldName; when no row has the old name nothing changes and Success
            // is still returned.
            Execute("UPDATE " + _table + " SET " + _key + " = @" + _key + ", " + string.Join(", ", System.Linq.Enumerable.Select(Columns.Split(','), c => c + " = @" + c)) + " WHERE " + _key + " = @SQOldName", fields);
            return Success;
        }

        protected string Delete(string name)
        {
            // A name that is not on file deletes nothing and still returns Success.
            Execute("DELETE FROM " + _table + " WHERE " + _key + " = @SQName", new { SQName = name });
            return Success;
        }

        /// <summary>The columns an edit writes besides the name.</summary>
        protected abstract string Columns { get; }
    }

    public class ActionsTypeService : CRMListService<ActionsTypeEntity>
    {
        public ActionsTypeService() : base("tblCRMActionTypes", "strActionType", "bitIsEmailAction=IsEmailAction,strCreatedUser=CreatedUser,dteCreatedDate=CreatedDate") { }

        protected override string Columns => "strActionDescription,bitIsEmailAction,bitInactive,strUpdatedUser,dteUpdatedDate";

        public IEnumerable<ActionsTypeEntity> GetActionTypeList() => List();
        public ActionsTypeEntity GetActionTypeListByName(ActionsTypeEntity actionsTypeEntity) => ByName(actionsTypeEntity.ActionType);
        public string InsertActionType(ActionsTypeEntity actionsTypeEntity) => Insert(actionsTypeEntity);
        public string UpdateActionType(ActionsTypeEntity actionsTypeEntity) => Update(actionsTypeEntity, null, actionsTypeEntity.ActionType);
        public string DeleteActionType(ActionsTypeEntity actionsTypeEntity) => Delete(actionsTypeEntity.ActionType);
    }

    public class ActivityStatusService : CRMListService<ActivityStatusEntity>
    {
        /// <summary>
        /// Activity statuses and action statuses share key, map and edit columns and differ only in
        /// table; both read the previous name from OldStatusType, so an edit can rename.
        /// </summary>
        public ActivityStatusService() : base("tblCRMActivityStatus", "strStatusType", "bitPredefined=IsPredefined,strCreatedUser=CreatedUser,dteCreatedDate=CreatedDate") { }

        protected override string Columns => "strStatusDescription,intStatusGroup,bitInactive,strUpdatedUser,dteUpdatedDate";

        public IEnumerable<ActivityStatusEntity> GetActivityStatusList() => List();
        public ActivityStatusEntity GetActivityStatusListByName(ActivityStatusEntity activityStatusEntity) => ByName(activityStatusEntity.StatusType);
        public string InsertActivityStatus(ActivityStatusEntity activityStatusEntity) => Insert(activityStatusEntity);
        public string UpdateActivityStatus(ActivityStatusEntity activityStatusEntity) => Update(activityStatusEntity, activityStatusEntity.OldStatusType, activityStatusEntity.StatusType);
        public string DeleteActivityStatus(ActivityStatusEntity activityStatusEntity) => Delete(activityStatusEntity.StatusType);
    }

    public class ActivityActionsStatusService : CRMListService<ActivityActionsStatusEntity>
    {
        public ActivityActionsStatusService() : base("tblCRMActionStatus", "strStatusType", "bitPredefined=IsPredefined,strCreatedUser=CreatedUser,dteCreatedDate=CreatedDate") { }

        protected override string Columns => "strStatusDescription,intStatusGroup,bitInactive,strUpdatedUser,dteUpdatedDate";

        public IEnumerable<ActivityActionsStatusEntity> GetActivityActionsStatusList() => List();
        public ActivityActionsStatusEntity GetActivityActionsStatusListByName(ActivityActionsStatusEntity activityActionsStatusEntity) => ByName(activityActionsStatusEntity.StatusType);
        public string InsertActivityActionsStatus(ActivityActionsStatusEntity activityActionsStatusEntity) => Insert(activityActionsStatusEntity);
        public string UpdateActivityActionsStatus(ActivityActionsStatusEntity activityActionsStatusEntity) => Update(activityActionsStatusEntity, activityActionsStatusEntity.OldStatusType, activityActionsStatusEntity.StatusType);
        public string DeleteActivityActionsStatus(ActivityActionsStatusEntity activityActionsStatusEntity) => Delete(activityActionsStatusEntity.StatusType);
    }

    public class CRMPriorityListsService : CRMListService<ActivityPriorityEntity>
    {
        public CRMPriorityListsService() : base("tblCRMPriorities", "strPriorityType", "bitPredefined=IsPredefined,strCreatedUser=CreatedUser,dteCreatedDate=CreatedDate") { }

        protected override string Columns => "strPriorityDescription,intPriorityGroup,bitInactive,strUpdatedUser,dteUpdatedDate";

        public IEnumerable<ActivityPriorityEntity> GetActivityProrityList() => List();
        public string InsertActivityPriority(ActivityPriorityEntity activityPriorityEntity) => Insert(activityPriorityEntity);
        public string UpdateActivityPriority(ActivityPriorityEntity activityPriorityEntity) => Update(activityPriorityEntity, activityPriorityEntity.OldPriorityType, activityPriorityEntity.PriorityType);
        public string DeleteActivityPriority(ActivityPriorityEntity activityPriorityEntity) => Delete(activityPriorityEntity.PriorityType);
    }
}
