/*
 * Maintains inventory locations. It lists them, reports which users may or may not use each one,
 * adds or edits a location (renaming it across related tables), deletes it only when nothing
 * refers to it, and sets the default. AddUpdateInvLocation writes the location row, then rebuilds
 * its tblInvLocSec rows in the same transaction. GetAllowedUsers and GetNoAccessUsers split
 * tblUsers into the two lists the security setting works with. GetStrMsg then uses the no-access
 * list to find users who would lose access to their own location. DeleteLocation returns a code
 * instead of throwing when it refuses.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.Inventory
{
    /// <summary>
    /// The inventory locations (tblInvLoc), the users allowed in each (tblInvLocSec: none listed means
    /// everyone), the company's default location (bitDefault) and the users' own (tblUsers.strLocName).
    /// </summary>
    public class InvLocationsService : ServiceBase
    {
        /// <summary>
        /// Column=property pairs, shared by the list query and by Fields so that column names line
        /// up with entity properties.
        /// </summary>
        private const string Map = "strLocName=LocationName,strDesc=Description,intType=Type";

        public IEnumerable<InventoryLocationEntity> GetInvLocations()
        {
            return Query<InventoryLocationEntity>("SELECT strLocName, intType, bitVendReceive, strDesc, bitDefault, bitVendReturn, bitCustReturn, bitCustSale FROM tblInvLoc ORDER BY strLocName", null, Map);
        }

        public IEnumerable<string> GetAllowedUsers(string _textInvLocationName)
        {
            // A null name is sent as an empty string, so the parameter always has a value.
            return Values<string>("SELECT strUserName FROM tblInvLocSec WHERE strLocName = @SQLocName ORDER BY strUserName", new { SQLocName = _textInvLocationName ?? string.Empty });
        }

        public IEnumerable<string> GetNoAccessUsers(string _textInvLocationName)
        {
            return Values<string>("SELECT strUserName FROM tblUsers WHERE strUserName NOT IN (SELECT strUserName FROM tblInvLocSec WHERE strLocName = @SQLocName) ORDER BY strUserName", new { SQLocName = _textInvLocationName ?? string.Empty });
        }

        /// <summary>
        /// Adds the location, or updates the one of its old name (a new name goes to its stock, user
        /// and security rows too); then sets its allowed users when security is on, else clears them.
        /// </summary>
        public string AddUpdateInvLocation(InvLocationHelper invLocationHelperData)
        {
            InventoryLocationEntity location = invLocationHelperData.invlocationEntity;
            // Builds a parameter set named after the listed columns, which is why the SQL below
            // uses @strLocName and similar names.
            var fields = Fields(location, "strLocName,intType,bitVendReceive,strDesc,bitDefault,bitVendReturn,bitCustReturn,bitCustSale", Map);
            // A null old name becomes an empty string. On an insert this parameter goes unused.
            fields["SQOldLocName"] = invLocationHelperData.oldInvLocationName ?? string.Empty;
            using (var db = Open(true))
            {
                if (invLocationHelperData.isEdit)
                {
                    // bitDefault is not updated on an edit; only an insert writes it, and
                    // DefaultLocationChange moves it afterwards.
                    db.Execute("UPDATE tblInvLoc SET strLocName = @strLocName, intType = @intType, bitVendReceive = @bitVendReceive, strDesc = @strDesc, bitVendReturn = @bitVendReturn, bitCustReturn = @bitCustReturn, bitCustSale = @bitCustSale WHERE strLocName = @SQOldLocName", fields);
                    // Only on a rename are the stock rows and the users' own-location field moved
                    // to the new name.
                    if (location.LocationName != invLocationHelperData.oldInvLocationName)
                    {
                        db.Execute("UPDATE tblInvExt SET strLocName = @strLocName WHERE strLocName = @SQOldLocName", fields);
                        db.Execute("UPDATE tblUsers SET strLocName = @strLocName WHERE strLocName = @SQOldLocName", fields);
                    }
                    // Every edit clears the old security rows. With security off, the location is
                    // left with none.
                    db.Execute("DELETE FROM tblInvLocSec WHERE strLocName = @SQOldLocName", fields);
                }
                else
                {
                    db.Execute("INSERT INTO tblInvLoc (strLocName, intType, bitVendReceive, strDesc, bitDefault, bitVendReturn, bitCustReturn, bitCustSale) VALUES (@strLocName, @intType, @bitVendReceive, @strDesc, @bitDefault, @bitVendReturn, @bitCustReturn, @bitCustSale)", fields);
                }
                // Users are inserted under the new name. RemoveEmptyEntries drops blanks, so
                // "ann,,bob" gives ann and bob; names are not trimmed.
                if (invLocationHelperData.chkEnableSecurity)
                {
                    foreach (string user in (invLocationHelperData.allowedUserCommaSeprated ?? string.Empty).Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
                        db.Execute("INSERT INTO tblInvLocSec (strLocName, strUserName) VALUES (@SQLocName, @SQUserName)", new { SQLocName = location.LocationName, SQUserName = user });
                }
                db.Commit();
            }
            return Success;
        }

        /// <summary>The users left without access whose own location this is, one a line (empty: none).</summary>
        public string GetStrMsg(IEnumerable<string> NoAccessUserList, string textInvLocationName)
        {
            // The users whose own location this is, compared without regard to case.
            var users = new HashSet<string>(Values<string>("SELECT strUserName FROM tblUsers WHERE strLocName = @SQLocName", new { SQLocName = textInvLocationName }), StringComparer.OrdinalIgnoreCase);
            // Each match is prefixed with a newline, so the order follows NoAccessUserList. For
            // example, ann and bob give "\nann\nbob"; with no matches the result is empty.
            return string.Concat(NoAccessUserList.Where(users.Contains).Select(user => Environment.NewLine + user));
        }

        /// <summary>1: the location holds stock or has sales history; 2: a user, order or transfer names it; else 0, deleted.</summary>
        public int DeleteLocation(string invLocationName)
        {
            var values = new { SQLocName = invLocationName };
            using (var db = Open(true))
            {
                // Non-zero on-hand, allocated or on-order stock, or any invoice line, gives 1.
                // This check runs before the code-2 checks.
                if (db.Scalar<int>("SELECT COUNT(*) FROM tblInvExt WHERE strLocName = @SQLocName AND (ISNULL(decOnHand, 0) <> 0 OR ISNULL(decAlloc, 0) <> 0 OR ISNULL(decOnOrder, 0) <> 0)", values) > 0
                    || db.Scalar<int>("SELECT COUNT(*) FROM tblInvoiceDocDT WHERE strLocation = @SQLocName", values) > 0)
                    return 1;
                if (db.Scalar<int>("SELECT COUNT(*) FROM tblUsers WHERE strLocName = @SQLocName", values) > 0
                    || db.Scalar<int>("SELECT COUNT(*) FROM tblOrderDocDT WHERE strLocation = @SQLocName", values) > 0
                    || db.Scalar<int>("SELECT COUNT(*) FROM tblInvTrfDoc WHERE strFromLoc = @SQLocName OR strToLoc = @SQLocName", values) > 0)
                    return 2;
                // Reached only when nothing refers to the location. Its stock rows (all with zero
                // quantities), its security rows and the location itself are removed together.
                db.Execute("DELETE FROM tblInvExt WHERE strLocName = @SQLocName", values);
                db.Execute("DELETE FROM tblInvLocSec WHERE strLocName = @SQLocName", values);
                db.Execute("DELETE FROM tblInvLoc WHERE strLocName = @SQLocName", values);
                db.Commit();
                return 0;
            }
        }

        /// <summary>The location becomes the company's only default one.</summary>
        public int DefaultLocationChange(string invLocationName)
        {
            // A single update sets every row, so the return value is the number of locations
            // rather than a found flag. An unknown name leaves every location non-default.
            return Execute("UPDATE tblInvLoc SET bitDefault = CASE WHEN strLocName = @SQLocName THEN 1 ELSE 0 END", new { SQLocName = invLocationName });
        }
    }
}
