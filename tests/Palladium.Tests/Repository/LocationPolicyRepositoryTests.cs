// 012's location, location picker, password policy and form-set repositories on their local path, on a CreateDB
// company database on the SQL Server stand-in.
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.DataAccess.Repository.ControlPanel.CompanySetup;
using Palladium.DataAccess.Repository.Inventory;
using Palladium.Entities;
using Palladium.Entities.LogIn;
using Xunit;

namespace Palladium.Tests.Repository
{
    /// <summary>
    /// Shares the SqlServer collection's fixture; each test seeds its own rows.
    /// </summary>
    [Collection("SqlServer")]
    public class LocationPolicyRepositoryTests
    {
        readonly string _cnnString;

        public LocationPolicyRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Returns ExecuteScalar's result; these tests ignore it and use it only to run statements.
        /// </summary>
        object Run(string sql)
        {
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }

        [Fact]
        public async Task LocationPickerShowsTheUsersLocationsWithTransfersAndGoodsInTransit()
        {
            // MAIN and SAFE are type 0 and VAN type 1; SAFE is granted to one user only. P1 has 8
            // available at MAIN, an open transfer order for 3 from VAN to MAIN, and an uncleared
            // warehouse transfer of 5 from MAIN to VAN.
            Run("INSERT INTO tblInvLoc (strLocName, intType) VALUES ('MAIN', 0); INSERT INTO tblInvLoc (strLocName, intType) VALUES ('VAN', 1); INSERT INTO tblInvLoc (strLocName, intType) VALUES ('SAFE', 0);" +
                "INSERT INTO tblInvLocSec (strLocName, strUserName) VALUES ('SAFE', 'ann');" +
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decAlloc, decAvail) VALUES ('P1', 'MAIN', 10, 2, 8); INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand) VALUES ('P1', 'VAN', 1); INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand) VALUES ('P1', 'SAFE', 4);" +
                "INSERT INTO tblInvTrfOrdDoc (strInvTrfOrdDocID, strLocName, strToLocName, bitCleared) VALUES ('TO1', 'VAN', 'MAIN', 0); INSERT INTO tblInvTrfOrdDocDT (strInvTrfOrdDocID, strPartNumber, decQtyRemaining) VALUES ('TO1', 'P1', 3);" +
                "INSERT INTO tblInvTrfDoc (strTrfDocID, strFromLoc, strToLoc, bitCleared, bitWarehouseTrf) VALUES ('T1', 'MAIN', 'VAN', 0, 1); INSERT INTO tblInvTrfDocDT (strTrfDocID, strPartNumber, decQty) VALUES ('T1', 'P1', 5)");
            var db = new InvLocationPickerDB();

            // This user has no grant for SAFE, so only MAIN and VAN are listed.
            var bob = (await db.GetInvLocationData(false, "P1", false, "bob")).ToList();
            Assert.Equal(new[] { "MAIN", "VAN" }, bob.Select(l => l.Location));
            // MAIN's row shows the 8 available, the 3 ordered into it and -5 in transit out of it;
            // GoodsInTransit is a string, parsed with the invariant culture so the decimal point
            // reads the same everywhere.
            Assert.Equal(8m, bob[0].Available);
            Assert.Equal(3m, bob[0].TransferOrder);
            Assert.Equal(-5m, decimal.Parse(bob[0].GoodsInTransit, System.Globalization.CultureInfo.InvariantCulture));
            // With the third argument true the type-1 location VAN drops out, and the grant lets
            // SAFE in for the granted user.
            Assert.Equal(new[] { "MAIN", "SAFE" }, (await db.GetInvLocationData(false, "P1", true, "ann")).Select(l => l.Location));
            // With the first argument true, a part number with no stock rows still lists the
            // locations the user may see.
            Assert.Equal(new[] { "MAIN", "VAN" }, (await db.GetInvLocationData(true, "SERVICE", false, "bob")).Select(l => l.Location));
        }

        [Fact]
        public async Task LocationIsAddedSecuredRenamedMadeDefaultAndDeletedWhenUnused()
        {
            // One user's own location is MAIN and the other's is VAN; MAIN is the default and
            // holds stock.
            Run("INSERT INTO tblUsers (strUserName, strLocName) VALUES ('ann', 'MAIN'); INSERT INTO tblUsers (strUserName, strLocName) VALUES ('bob', 'VAN');" +
                "INSERT INTO tblInvLoc (strLocName, intType, bitDefault) VALUES ('MAIN', 0, 1); INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand) VALUES ('P1', 'MAIN', 2)");
            var db = new InvLocationsDB();
            // Adds VAN with security on; allowed users come as a comma-separated string with a
            // trailing comma, plus a count of 1.
            await db.AddUpdateInvLocation(new InvLocationHelper { invlocationEntity = new InventoryLocationEntity { LocationName = "VAN", Description = "Van", Type = 0, IsCustSale = true }, oldInvLocationName = "", chkEnableSecurity = true, allowedUserCommaSeprated = "ann,", allowedUserCount = 1 });

            // Security splits the users into the granted one and the one locked out.
            Assert.Equal(new[] { "ann" }, await db.GetAllowedUsers("VAN"));
            Assert.Equal(new[] { "bob" }, await db.GetNoAccessUsers("VAN"));
            // bob's own location is VAN, so locking him out of it must be refused.
            Assert.Contains("bob", await db.GetStrMsg(new[] { "bob" }, "VAN"));
            // Renames VAN to TRUCK with security off.
            await db.AddUpdateInvLocation(new InvLocationHelper { invlocationEntity = new InventoryLocationEntity { LocationName = "TRUCK", Description = "Truck", Type = 0, IsCustSale = true }, oldInvLocationName = "VAN", isEdit = true, chkEnableSecurity = false, allowedUserCommaSeprated = "" });
            await db.DefaultLocationChange("TRUCK");
            // Making TRUCK the default clears MAIN's flag, and the customer-sale flag set when
            // adding survives the rename.
            var locations = (await db.GetInvLocations()).ToList();
            Assert.Equal(new[] { "MAIN", "TRUCK" }, locations.Select(l => l.LocationName));
            Assert.Equal(new[] { false, true }, locations.Select(l => l.IsDefault));
            Assert.True(locations[1].IsCustSale);
            // With security off, no allowed users remain under the new name.
            Assert.Empty(await db.GetAllowedUsers("TRUCK"));

            // MAIN, which holds stock and is a user's own location, answers 1 and stays.
            Assert.Equal(1, await db.DeleteLocation("MAIN"));
            // TRUCK answers 2 while the user whose location was VAN still has it as his own after
            // the rename; moving him to MAIN turns the answer into 0 and the location is deleted,
            // leaving MAIN alone.
            Assert.Equal(2, await db.DeleteLocation("TRUCK"));
            Run("UPDATE tblUsers SET strLocName = 'MAIN' WHERE strUserName = 'bob'");
            Assert.Equal(0, await db.DeleteLocation("TRUCK"));
            Assert.Single(await db.GetInvLocations());
        }

        [Fact]
        public async Task FormSetsKeepGlobalAndLocalFormsAndDropLocalOnesWithoutAGlobalName()
        {
            var db = new FormDocsDB();
            // A global Invoice form INV1 marked default, a local Invoice form INV2, and a local
            // Quote form Q1 with no global form of the same name.
            await db.AddFormDocSet(new FormDocsEntity { GlobalDoc = true, Name = "Invoice", Type = PL_INV_SO_DocType.SalesInvoice, Form = "INV1", Printer = "P1", DocDefault = true });
            await db.AddFormDocSet(new FormDocsEntity { GlobalDoc = false, Name = "Invoice", Type = PL_INV_SO_DocType.SalesInvoice, Form = "INV2", Printer = "P2" });
            await db.AddFormDocSet(new FormDocsEntity { GlobalDoc = false, Name = "Quote", Type = PL_INV_SO_DocType.SalesQuote, Form = "Q1", Printer = "P2" });

            var invoices = (await db.GetFormDocs(false, PL_INV_SO_DocType.SalesInvoice, true)).ToList();
            // For sales invoices the local form comes before the global one.
            Assert.Equal(new[] { "INV2", "INV1" }, invoices.Select(f => f.Form));
            Assert.True(invoices[1].GlobalDoc && invoices[1].DocDefault);
            // With the first argument true, only the global form is listed.
            Assert.Equal(new[] { "INV1" }, (await db.GetFormDocs(true, PL_INV_SO_DocType.None, false)).Select(f => f.Form));

            // After this call the listing of all types with the first argument false holds only
            // INV2; Q1, the local form without a global name, no longer appears.
            await db.DeleteFormDocsSet(true, false);
            Assert.Equal(new[] { "INV2" }, (await db.GetFormDocs(false, PL_INV_SO_DocType.None, false)).Select(f => f.Form));
            // After the second deletion the sales-invoice listing holds only INV2.
            await db.DeleteFormDocsSet(false, true);
            Assert.Equal(new[] { "INV2" }, (await db.GetFormDocs(false, PL_INV_SO_DocType.SalesInvoice, true)).Select(f => f.Form));
        }

        [Fact]
        public async Task PasswordPolicyIsAddedRenamedAppliedAloneAndDeleted()
        {
            var db = new PasswordPolicyDB();
            // The second argument false adds a new policy; true saves over an existing one by its
            // Id.
            db.AddUpdatePasswordPolicy(new PasswordPolicyEntity { PolicyName = "Basic", MinLength = 6, ModifiedBy = "ann" }, false);
            db.AddUpdatePasswordPolicy(new PasswordPolicyEntity { PolicyName = "Strict", MinLength = 12, NoOfDigits = 2, ModifiedBy = "ann" }, false);
            var strict = (await db.GetPasswordPolicyEntities()).Single(p => p.PolicyName == "Strict");
            var basic = (await db.GetPasswordPolicyEntities()).Single(p => p.PolicyName == "Basic");

            // The test expects true when the name is checked against the other policy's ID and
            // false against the ID of the policy that owns it.
            Assert.True(await db.CheckPolicyNameAvailable("Strict", (int)basic.Id));
            Assert.False(await db.CheckPolicyNameAvailable("Strict", (int)strict.Id));
            // Renaming through the edit keeps the policy's ID and its digit count of 2.
            strict.PolicyName = "Strong";
            db.AddUpdatePasswordPolicy(strict, true);
            // Applying one policy after another leaves only the last one applied, as IsApplied
            // shows.
            await db.ApplyPasswordPolicy((int)basic.Id);
            await db.ApplyPasswordPolicy((int)strict.Id);
            var policies = (await db.GetPasswordPolicyEntities()).ToList();
            Assert.Equal(new[] { "Basic", "Strong" }, policies.Select(p => p.PolicyName));
            Assert.Equal(new[] { false, true }, policies.Select(p => p.IsApplied));
            Assert.Equal(2, policies[1].NoOfDigits);

            // Deleting by ID leaves a single policy.
            await db.DeletePasswordPolicy((int)basic.Id);
            Assert.Single(await db.GetPasswordPolicyEntities());
        }
    }
}
