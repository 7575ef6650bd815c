// 012's CashGuard settings and GAAP store repositories on their local path, on a CreateDB company
// database on the SQL Server stand-in.
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using NorreLio.Palladium.Common.Tax;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.DataAccess.Repository.ControlPanel.CompanySetup;
using Palladium.Entities.CommonEntity.GAAP;
using Palladium.Entities.ControlPanel;
using Xunit;

namespace Palladium.Tests.Repository.ControlPanel
{
    [Collection("SqlServer")]
    public class CashGuardAndGAAPRepositoryTests
    {
        /// <summary>
        /// Held so the Run helper can seed rows on the same database the repositories use.
        /// </summary>
        readonly string _cnnString;

        public CashGuardAndGAAPRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Opens a fresh connection for each statement and disposes it, so seeded rows are
        /// committed before any repository call.
        /// </summary>
        void Run(string sql)
        {
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task CashGuardConnectionIsGivenToAUserWithoutOne()
        {
            // Both users must exist in tblUsers, because the settings and the candidate user list
            // are keyed by user name.
            Run("INSERT INTO tblUsers (strUserName) VALUES ('Ann'), ('Bob')");
            var db = new CashGuardSettingDB();
            await db.InsertCashGuardSetting(new CashGuardSettingEntity { UserName = "Ann", IPAddress = "127.0.0.1", PortNumber = 8001, CreatedBy = "Admin" });
            // The setting is read back to get the ID the database assigned, which the update, the
            // candidate list and the delete all need.
            var setting = (await db.GetCashGuardSettingsList()).Single();
            setting.PortNumber = 8002;
            setting.UpdatedBy = "Admin";
            await db.UpdateCashGuardSetting(setting);

            Assert.Equal(8002, (await db.GetCashGuardSettingsListByUserName("Ann")).PortNumber);
            // With ID 0 (no setting being edited), users that already have a setting are left out;
            // passing the setting's own ID brings its user back so that record can still be
            // edited.
            Assert.DoesNotContain(await db.GetUserListForCashGuard(0), u => u.UserName == "Ann");
            Assert.Contains(await db.GetUserListForCashGuard(setting.ID), u => u.UserName == "Ann");
            await db.DeleteCashGuardSetting(setting.ID);
            Assert.Empty(await db.GetCashGuardSettingsList());
        }

        [Fact]
        public async Task GAAPStoreIsSavedWithItsMappingsAndRemoved()
        {
            // Two accounts give the store's control and revenue descriptions; of the two tax codes
            // only S has bitIncluded set in tblTaxCodeExt.
            Run("INSERT INTO tblAccounts (intGLNumber, strDesc) VALUES ('4000', 'Sales'), ('1100', 'Control');" +
                "INSERT INTO tblTaxCodes (strTaxCode, strDescription, intAllowedJournals) VALUES ('S', 'Standard', 1), ('E', 'Exempt', 1); INSERT INTO tblTaxCodeExt (strTaxCode, strTaxName, bitIncluded) VALUES ('S', 'VAT', 1), ('E', 'VAT', 0)");
            var setup = new GAAPStoreSetupDB();
            await setup.AddUpdateStore(new GAAPStoreEntity { StoreName = "Main", GAAPControlAccount = "1100", GAAPDepartmentEntities = new ObservableCollection<GAAPDepartmentEntity> { new GAAPDepartmentEntity { GAAPDepartment = "Bakery", RevenueAccountNumber = "4000" } } });
            var store = (await new GAAPIntegrationDB().GetGAAPStores()).Single();
            // The store starts with a Bakery department; saving a list holding only Deli is
            // expected to leave Deli alone, so this call replaces the store's departments instead
            // of appending.
            await setup.StoreDepartmentTransaction(new ObservableCollection<GAAPDepartmentEntity> { new GAAPDepartmentEntity { GAAPDepartment = "Deli", RevenueAccountNumber = "4000" } }, store.StoreId);

            // The control account's description is resolved from tblAccounts: 1100 reads
            // "Control".
            Assert.Equal("Control", store.GAAPControlAccountDesc);
            Assert.Equal(new[] { ("Deli", "Sales") }, (await setup.GetGAAPDepartments(store.StoreId)).Select(d => (d.GAAPDepartment, d.RevenueAccountDesc)));
            // Both codes are allowed on the same journals, and only S, the included code, is
            // expected for the sales tax type.
            Assert.Equal(new[] { "S" }, (await setup.GetInclTaxCodes(modTxFunctions.PL_TaxType.Sales)).Select(t => t.TaxCode));
            await new GAAPIntegrationDB().DeleteGAAPStore(store.StoreId);
            // Deleting the store is expected to remove its department mappings as well.
            Assert.Empty(await setup.GetGAAPDepartments(store.StoreId));
        }
    }
}
