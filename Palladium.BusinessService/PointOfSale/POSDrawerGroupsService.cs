/*
 * Reads and maintains drawer groups and the list of users that limits each one. Reads run single
 * queries. Renaming and deleting run their statements in one transaction, opened with Open(true)
 * and committed once. Access depends only on rows in tblPOSDrsGroupSec. Removing all of a group's
 * rows, as DeleteDrawerGroupSec does, opens it to every user in GetAllDrawerGroups.
 * InsertToDrawerGroupSec adds rows that narrow it again.
 */
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities.PointOfSale;

namespace Palladium.BusinessService.PointOfSale
{
    /// <summary>
    /// Drawer groups (tblPOSDrsGroup) with the users allowed to them (tblPOSDrsGroupSec: a group with
    /// no rows there is open to everyone); a drawer names its group (tblPOSDr.strDrawerGroup).
    /// </summary>
    public class POSDrawerGroupsService : ServiceBase
    {
        private const string Columns = "strDrawerGroup AS DrawerGroup, strDescription AS Description, ISNULL(bitInactive, 0) AS Inactive";

        /// <summary>The groups the user may use.</summary>
        public IEnumerable<POSDrawerGroupEntity> GetAllDrawerGroups(string userName)
        {
            // Inactive groups are not filtered out. Example: group A has no security rows and
            // group B lists only user X. User Y gets A only, and user X gets both.
            return Query<POSDrawerGroupEntity>("SELECT " + Columns + " FROM tblPOSDrsGroup G WHERE NOT EXISTS (SELECT 1 FROM tblPOSDrsGroupSec S WHERE S.strDrawerGroup = G.strDrawerGroup) " +
                "OR EXISTS (SELECT 1 FROM tblPOSDrsGroupSec S WHERE S.strDrawerGroup = G.strDrawerGroup AND S.strUserName = @SQUser) ORDER BY strDrawerGroup", new { SQUser = userName });
        }

        public IEnumerable<string> GetUserList() => Values<string>("SELECT strUserName FROM tblUsers ORDER BY strUserName");

        public POSDrawerGroupEntity GetDrawerGroup(string drawerGroup) => Single<POSDrawerGroupEntity>("SELECT " + Columns + " FROM tblPOSDrsGroup WHERE strDrawerGroup = @SQGroup", new { SQGroup = drawerGroup });

        public IEnumerable<POSDrawerGroupSecEntity> GetAllDrawerGroupsSec() => Query<POSDrawerGroupSecEntity>("SELECT strDrawerGroup AS DrawerGroup, strUserName AS UserName FROM tblPOSDrsGroupSec ORDER BY strDrawerGroup, strUserName");

        /// <summary>The users not allowed to the group.</summary>
        public IEnumerable<string> GetrDrawerGroupUserNoAccessList(string drawerGroup)
        {
            // Users are compared only with the group's own security rows. For a group with no
            // rows, which GetAllDrawerGroups treats as open to all, every user is returned.
            return Values<string>("SELECT strUserName FROM tblUsers WHERE strUserName NOT IN (SELECT strUserName FROM tblPOSDrsGroupSec WHERE strDrawerGroup = @SQGroup) ORDER BY strUserName", new { SQGroup = drawerGroup });
        }

        public IEnumerable<POSDrawerEntity> GetAssignedDrawerList(string drawerGroup)
        {
            return Query<POSDrawerEntity>("SELECT strDrawerName AS DrawerName, strDrawerGroup AS DrawerGroup FROM tblPOSDr WHERE strDrawerGroup = @SQGroup ORDER BY strDrawerName", new { SQGroup = drawerGroup });
        }

        public string InsertDrawerGroup(POSDrawerGroupEntity pOSDrawerGroupEntity)
        {
            var group = pOSDrawerGroupEntity;
            Execute("INSERT INTO tblPOSDrsGroup (strDrawerGroup, strDescription, bitInactive) VALUES (@SQGroup, @SQDesc, @SQInactive)", new { SQGroup = group.DrawerGroup, SQDesc = group.Description, SQInactive = group.Inactive });
            return Success;
        }

        /// <summary>Saves the group under its new name (from OldName), carrying the name to its drawers and users.</summary>
        public string UpdateDrawerGroup(POSDrawerGroupEntity pOSDrawerGroupEntity)
        {
            var group = pOSDrawerGroupEntity;
            // An empty or null OldName makes the old name equal the new one, so the updates just
            // rewrite the description and inactive flag in place. Renaming A to B needs OldName A
            // and DrawerGroup B.
            var row = new { SQGroup = group.DrawerGroup, SQOld = string.IsNullOrEmpty(group.OldName) ? group.DrawerGroup : group.OldName, SQDesc = group.Description, SQInactive = group.Inactive };
            using (var db = Open(true))
            {
                // The group row is renamed first. Its security rows and its drawers are then moved
                // by matching the old name, all in the same transaction.
                db.Execute("UPDATE tblPOSDrsGroup SET strDrawerGroup = @SQGroup, strDescription = @SQDesc, bitInactive = @SQInactive WHERE strDrawerGroup = @SQOld", row);
                db.Execute("UPDATE tblPOSDrsGroupSec SET strDrawerGroup = @SQGroup WHERE strDrawerGroup = @SQOld", row);
                db.Execute("UPDATE tblPOSDr SET strDrawerGroup = @SQGroup WHERE strDrawerGroup = @SQOld", row);
                db.Commit();
            }
            return Success;
        }

        public string DeleteDrawerGroup(string drawerGroup)
        {
            using (var db = Open(true))
            {
                // Security rows are deleted before the group row, in one commit. Drawers in
                // tblPOSDr that name the group are not changed here.
                db.Execute("DELETE FROM tblPOSDrsGroupSec WHERE strDrawerGroup = @SQGroup", new { SQGroup = drawerGroup });
                db.Execute("DELETE FROM tblPOSDrsGroup WHERE strDrawerGroup = @SQGroup", new { SQGroup = drawerGroup });
                db.Commit();
            }
            return Success;
        }

        public string DeleteDrawerGroupSec(string drawerGroup)
        {
            // Once its rows are gone, GetAllDrawerGroups offers the group to every user.
            Execute("DELETE FROM tblPOSDrsGroupSec WHERE strDrawerGroup = @SQGroup", new { SQGroup = drawerGroup });
            return Success;
        }

        public string InsertToDrawerGroupSec(IEnumerable<POSDrawerGroupSecEntity> pOSDrawerGroupSecEntities)
        {
            using (var db = Open(true))
            {
                // A null list inserts nothing but still commits. Entries are inserted as given,
                // with no check for rows already present. Each entry carries its own group name,
                // so one call may cover several groups.
                foreach (var user in pOSDrawerGroupSecEntities ?? Enumerable.Empty<POSDrawerGroupSecEntity>())
                    db.Execute("INSERT INTO tblPOSDrsGroupSec (strDrawerGroup, strUserName) VALUES (@SQGroup, @SQUser)", new { SQGroup = user.DrawerGroup, SQUser = user.UserName });
                db.Commit();
            }
            return Success;
        }
    }
}
