/*
 * Reads and writes users and the data hung on them: user rows, location and GL account security,
 * BI cube views, login history and per-user document statistics. Reads go through the base class's
 * single-shot query helpers, while saves that replace a set of rows (cube views, secured accounts)
 * and the user delete open a transactional connection and call Commit only after every step
 * succeeds. An exception raised before Commit leaves it uncalled. The user screen's tree comes
 * from GetTreeViewDisplayData and the cube tree from GetBITreeView, whose nodes SaveBIAccessRights
 * later writes back.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using NorreLio.Palladium.Common.Settings;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>Users (tblUsers, tblUsersDocs), their account security, BI cube rights and statistics.</summary>
    public class UserService : ServiceBase
    {
        public IEnumerable<UserEntity> GetAllUsersList() => Query<UserEntity>("SELECT * FROM tblUsers ORDER BY strUserName");

        public UserEntity GetUserDataByUserNameADO(string userName) => Single<UserEntity>("SELECT * FROM tblUsers WHERE strUserName = @strUserName", new { strUserName = userName });

        public IEnumerable<string> GetSalesPersonsList()
        {
            // Workshop technicians and inactive sales persons are left out; a null bitInactive
            // counts as active.
            return Values<string>("SELECT strSalesName FROM tblSalesPersons WHERE bitIsWorkshopTechnician = 0 AND ISNULL(bitInactive, 0) = 0 ORDER BY strSalesName");
        }

        public IEnumerable<DepartmentsEntity> GetAllActiveDepartments()
        {
            return Query<DepartmentsEntity>("SELECT intDept, strDesc FROM tblDepartments WHERE ISNULL(bitInactive, 0) = 0 ORDER BY intDept");
        }

        public IEnumerable<SegmentAccountEntity> GetGLSecurityAccountsList()
        {
            return Query<SegmentAccountEntity>("SELECT intGLNumber AS GLNumber FROM tblAccounts ORDER BY intGLNumber");
        }

        /// <summary>Each location with how many users it is secured to and whether this user is one of them.</summary>
        public IEnumerable<DefaultLocationEntity> GetDefaultLocationList(string username)
        {
            // The user filter sits in the LEFT JOIN's ON clause, not in WHERE, so every location
            // is returned; strUserName comes back empty when this user is not secured to it, while
            // InvLocCount counts all users secured to the location.
            return Query<DefaultLocationEntity>("SELECT tblInvLoc.strLocName, ISNULL((SELECT COUNT(strUserName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName), 0) AS InvLocCount, ISNULL(tblInvLocSec.strUserName, '') AS strUserName FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName ORDER BY tblInvLoc.strLocName", new { SQUserName = username });
        }

        public IEnumerable<string> GetSecuredAccountsGLNumber(string username)
        {
            return Values<string>("SELECT intGLNumber FROM tblAccountsSec WHERE strUserName = @strUserName ORDER BY intGLNumber", new { strUserName = username });
        }

        public IEnumerable<DBHistEntity> GetUserLoginHistory(string username)
        {
            // Only the 100 most recent logins by local time are returned.
            return Query<DBHistEntity>("SELECT TOP 100 dteLocal,dteServer,dteSession,strMachineName FROM tblDBHist WHERE strUserName = @SQUserAcct ORDER BY dteLocal DESC", new { SQUserAcct = username });
        }

        public IEnumerable<GLSegmentSetupEntity> GetSegmentCodes(int segmentID)
        {
            return Query<GLSegmentSetupEntity>("SELECT * FROM tblGLSegmentSetup WHERE intSegmentId = @intSegmentId ORDER BY strCode", new { intSegmentId = segmentID });
        }

        /// <summary>Documents the user made in the period beside those all users made, per document type.</summary>
        public IEnumerable<UserStatasticsEntity> GetUserStatastics(DateTime start, DateTime end, string username)
        {
            // This array and names are parallel, 13 entries each; entry i of one pairs with entry
            // i of the other, so both must change together.
            string[] counts =
            {
                "COUNT(strJEDocID) FROM tblJournalEntryDoc", "COUNT(strJEDocID) FROM tblJournalEntryDocCB", "COUNT(strOrdDocID) FROM tblOrderDocQ",
                "COUNT(strOrdDocID) FROM tblOrderDoc WHERE intDocType = 2", "COUNT(strOrdDocID) FROM tblOrderDoc WHERE intDocType = 1", "COUNT(strOrdDADocID) FROM tblOrderDocDA",
                "COUNT(strInvDocID) FROM tblInvoiceDoc", "COUNT(lngCustPayID) FROM tblCustPay", "COUNT(strOrdPDocID) FROM tblOrderDocP WHERE intDocType = 2",
                "COUNT(strOrdPDocID) FROM tblOrderDocP WHERE intDocType = 1", "COUNT(strOrdPGDocID) FROM tblOrderDocPG", "COUNT(strInvPDocID) FROM tblInvoiceDocP", "COUNT(lngVendPayID) FROM tblVendPay"
            };
            string[] names = { "JournalEnt", "JournalCB", "OrderDocQ", "Order", "Order1", "DelAdv", "Invoice", "CustPay", "OrderDocP", "OrderDoc", "OrderDocPG", "InvDoc", "Vend" };
            // BETWEEN includes both the start and the end value.
            string period = "(dteSystemDate BETWEEN @SQStart AND @SQEnd)";
            string sql = "SELECT " + string.Join(", ", counts.Select((c, i) =>
            {
                // Some counts already carry a WHERE (the document-type filters), so the period is
                // joined to them with AND; e.g. "COUNT(strOrdDocID) FROM tblOrderDoc WHERE
                // intDocType = 2" gets " AND (dteSystemDate BETWEEN ...)".
                string condition = c.Contains(" WHERE ") ? " AND " : " WHERE ";
                // A name ending in "1" moves the 1 to the end of the column name: "Order1" gives
                // OrderUserCount1 and OrderAllCount1, while "Order" gives OrderUserCount and
                // OrderAllCount, which keeps the two tblOrderDoc document types apart.
                string userColumn = names[i].EndsWith("1") ? names[i].Substring(0, names[i].Length - 1) + "UserCount1" : names[i] + "UserCount";
                string allColumn = names[i].EndsWith("1") ? names[i].Substring(0, names[i].Length - 1) + "AllCount1" : names[i] + "AllCount";
                // Each entry yields two subqueries, the user's count and everyone's count for the
                // same period, so the statement has no FROM of its own and returns one row of 26
                // columns.
                return "(SELECT " + c + condition + period + " AND strUserName = @SQUser) AS " + userColumn + ", (SELECT " + c + condition + period + ") AS " + allColumn;
            }));
            return Query<UserStatasticsEntity>(sql, new { SQStart = start, SQEnd = end, SQUser = username });
        }

        public IEnumerable<GLSegmentFormatSetupEntity> GetSegmentsList() => Query<GLSegmentFormatSetupEntity>("prGLSegmentFormatSetup_SelectAll");

        /// <summary>The BI cubes and their views, each checked when the user has it.</summary>
        public IEnumerable<TreeViewEntity> GetBITreeView(string username)
        {
            // The LEFT JOIN returns every cube; IsChecked is 0 when the user has no row for it,
            // and every node comes back with Level 1.
            return Query<TreeViewEntity>("SELECT tblCubes.strCubeName AS Title, tblCubes.strViewName AS [Group], tblCubes.bitCustomCube AS CustomCube, ISNULL(tblUsersCubeViews.blnIsAvailable, 0) AS IsChecked, 1 AS [Level] FROM tblCubes LEFT JOIN tblUsersCubeViews ON tblUsersCubeViews.strCubeName = tblCubes.strCubeName AND tblUsersCubeViews.strUserName = @SQstrUserName ORDER BY tblCubes.strCubeName", new { SQstrUserName = username });
        }

        /// <summary>The access-rights tree the user screen shows (one node per right, grouped in tabs).</summary>
        public IEnumerable<TreeViewEntity> GetTreeViewDisplayData()
        {
            return Query<TreeViewEntity>("SELECT * FROM tblUsersAccessTree ORDER BY strTabName, strDisplayOrder");
        }

        public string SaveUserDetails(UserEntity userEntity)
        {
            // Upserts on strUserName, so an existing user name updates that row rather than adding
            // a second one; EditUserDetails does exactly the same.
            Upsert("tblUsers", "strUserName", userEntity);
            return Success;
        }

        public string EditUserDetails(UserEntity userEntity)
        {
            Upsert("tblUsers", "strUserName", userEntity);
            return Success;
        }

        /// <summary>Replaces the user's cube rights with the checked nodes.</summary>
        public string SaveBIAccessRights(ObservableCollection<TreeViewEntity> biAccessRights, string username)
        {
            using (var db = Open(true))
            {
                // All the user's cube rows are removed first, so the inserts that follow make up
                // the whole set and a node missing from the collection loses its row.
                db.Execute("DELETE FROM tblUsersCubeViews WHERE strUserName = @SQstrUserName", new { SQstrUserName = username });
                // Nodes with Level 0 are skipped; every other node is written with its IsChecked
                // value, so an unchecked node is stored as not available rather than left out.
                foreach (var right in biAccessRights.Where(r => r.Level > 0))
                    db.Execute("INSERT INTO tblUsersCubeViews (strUserName, strCubeName, strViewName, blnIsAvailable) VALUES (@SQstrUserName, @SQstrCubeName, @SQstrName, @SQblnIsAvailable)",
                        new { SQstrUserName = username, SQstrCubeName = right.Title, SQstrName = right.Group, SQblnIsAvailable = right.IsChecked });
                db.Commit();
            }
            return Success;
        }

        /// <summary>Replaces the GL accounts the user is secured to.</summary>
        public string SaveAccountsSec(ObservableCollection<SegmentAccountEntity> segmentAccountSec, string username)
        {
            using (var db = Open(true))
            {
                db.Execute("DELETE FROM tblAccountsSec WHERE strUserName = @strUserName", new { strUserName = username });
                // An empty collection leaves the user with no secured accounts after the delete
                // above.
                foreach (var account in segmentAccountSec)
                    db.Execute("prAccountsSec_Save", new { intGLNumber = account.GLNumber, strUserName = username });
                db.Commit();
            }
            return Success;
        }

        public string DeleteAccountsSec(string username)
        {
            Execute("DELETE FROM tblAccountsSec WHERE strUserName = @strUserName", new { strUserName = username });
            return Success;
        }

        /// <summary>
        /// Removes the user; true when
        /// the user existed. A user assigned to a POS drawer that is not cashed up stays, and so does
        /// the last administrator while other users exist.
        /// </summary>
        public bool DeleteUser(string username)
        {
            using (var db = Open(true))
            {
                // Only drawers whose intStatus is not 3 block the delete.
                if (db.Scalar<int>("Select COUNT(strAssignedUser) FROM tblPOSDrs WHERE intStatus <> 3 And strAssignedUser = @SQDelUser", new { SQDelUser = username }) > 0)
                    throw new InvalidUserOperationException("Cannot remove user while user is assigned to a POS drawer. Please cashup the drawer and then try again.");
                // The row is deleted before the admin counts, so they describe the table as it
                // would be afterwards; e.g. removing the only admin while two non-admins remain
                // gives 0 and 2 and throws, while removing the very last user gives 0 and 0 and is
                // allowed.
                int rows = db.Execute("DELETE FROM tblUsers WHERE strUserName = @SQName", new { SQName = username });
                // Users whose blnIsAdmin is null fall into neither count.
                int adminCount = db.Scalar<int>("SELECT COUNT(blnIsAdmin) FROM tblUsers WHERE blnIsAdmin = 1");
                int nonAdminCount = db.Scalar<int>("SELECT COUNT(blnIsAdmin) FROM tblUsers WHERE blnIsAdmin = 0");
                if (adminCount == 0 && nonAdminCount > 0)
                    throw new InvalidUserOperationException("Cannot remove all admin users from the company database when other users exist.");
                db.Commit();
                // False when no user of that name existed; the checks above still run for such a
                // name.
                return rows > 0;
            }
        }

        public string SaveUsersDoc(UserEntity userEntity)
        {
            // Keyed on strUserName, so each user has at most one tblUsersDocs row written here.
            Upsert("tblUsersDocs", "strUserName", userEntity);
            return Success;
        }

        /// <summary>The default inventory location.</summary>
        public string GetLocationNameADO() => Scalar<string>("SELECT ISNULL(strLocName,'') FROM tblInvLoc WHERE bitDefault = 1") ?? string.Empty;

        /// <summary>Saves what users edit about themselves: name, cell number, e-mail and password.</summary>
        public string UpdateUserEditData(UserEntity userEntity)
        {
            // Only these four columns change; an unknown user name updates no rows and Success is
            // still returned.
            Execute("UPDATE tblUsers SET strName = @strName, strCellNumber = @strCellNumber, strEmail = @strEmail, strPassword = @strPassword WHERE strUserName = @strUserName",
                new { strName = userEntity.Name, strCellNumber = userEntity.CellNumber, strEmail = userEntity.Email, strPassword = userEntity.Password, strUserName = userEntity.UserName });
            return Success;
        }

        public string GetVendorDescription(string VendorName)
        {
            // Null, from a missing vendor or a null description, becomes an empty string.
            return Scalar<string>("SELECT strVendDesc FROM tblVendors WHERE strVendName = @strVendName", new { strVendName = VendorName }) ?? string.Empty;
        }
    }
}
