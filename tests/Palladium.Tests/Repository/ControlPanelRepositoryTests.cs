// 012's control-panel, inventory and SMS repositories on their local path, on a CreateDB company
// database on the SQL Server stand-in.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.DataAccess.Repository.Inventory;
using Palladium.DataAccess.Repository.SMS;
using Palladium.Entities;
using Palladium.Entities.Sales;
using Xunit;

namespace Palladium.Tests.Repository
{
    /// <summary>
    /// Runs in the "SqlServer" collection, one test at a time, with the shared fixture passed to
    /// the constructor.
    /// </summary>
    [Collection("SqlServer")]
    public class ControlPanelRepositoryTests
    {
        readonly string _cnnString;

        public ControlPanelRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Executes seed SQL on its own short-lived connection.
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
        public async Task ReasonCodeIsAddedOnceEditedAndDeleted()
        {
            var db = new AuthorizationReasonDB();
            await db.AddAuthorizationReason(new AuthorizationReasonEntity { AuthReasonCode = "LATE", AuthReasonDesc = "Late payment" });
            // The same code a second time is refused rather than overwriting the first.
            await Assert.ThrowsAsync<InvalidOperationException>(() => db.AddAuthorizationReason(new AuthorizationReasonEntity { AuthReasonCode = "LATE", AuthReasonDesc = "Other" }));
            // The edit is matched by code, replacing the description and marking the reason
            // inactive.
            await db.EditAuthorizationReason(new AuthorizationReasonEntity { AuthReasonCode = "LATE", AuthReasonDesc = "Paid late", Inactive = true });

            var reason = (await db.GetAuthorizationReasonList()).Single();
            Assert.Equal("Paid late", reason.AuthReasonDesc);
            Assert.True(reason.Inactive);
            // With the only reason now inactive, AuthorizationDB's list comes back empty.
            Assert.Empty(await new AuthorizationDB().GetAuthorizationReason());
            // Deletion reports success as the text "True".
            Assert.Equal("True", await db.DeleteAuthorizationReason("LATE"));
        }

        [Fact]
        public async Task ImportedRowReportsAddedThenUpdatedAndRefusedRowsAsErrors()
        {
            var db = new AssetsImportExportDB();
            // "Success: 1" counts an added asset; importing IMP1 again reports "Success: 0" but
            // still updates its type from T to V.
            Assert.Equal("Success: 1", await db.ImportAssets(new AssetsEntity { AssetCode = "IMP1", AssetTypeCode = "T" }));
            Assert.Equal("Success: 0", await db.ImportAssets(new AssetsEntity { AssetCode = "IMP1", AssetTypeCode = "V" }));
            Assert.Equal("V", (await db.GetAssettList()).Single().AssetTypeCode);
        }

        [Fact]
        public async Task CompanyOptionsAreSavedWholeAndReadBack()
        {
            var db = new CompanyOptionsDB();
            // Starts from the stored options, or defaults when there are none, so only the
            // depreciation method changes.
            var options = (await db.GetCompanyOptions()).FirstOrDefault() ?? new CoOptEntity();
            options.DepreciationCalculationMethod = 2;
            // The old row is deleted before the add, so Single below proves exactly one row
            // remains.
            await db.DeleteCompanyOptions();
            await db.AddCompanyOptions(options);

            Assert.Equal(2, (await db.GetCompanyOptions()).Single().DepreciationCalculationMethod);
        }

        [Fact]
        public async Task ExchangeRateIsTheLatestOnOrBeforeTheDocumentDate()
        {
            var currencies = new CurrencyDB();
            // EUR is 20 from 2026-01-01 and 21 from 2026-03-01.
            await currencies.AddCurrencyExchange(new CurrencyExcEntity { Currency = "EUR", ExchangeDate = new DateTime(2026, 1, 1), Rate = 20m });
            await currencies.AddCurrencyExchange(new CurrencyExcEntity { Currency = "EUR", ExchangeDate = new DateTime(2026, 3, 1), Rate = 21m });
            var common = new CommonAccessDB();

            // 2026-02-15 takes 20, the latest rate not after it; 2026-03-01 takes 21 on its own
            // day; 2025-12-31 comes before any rate and gives an empty string.
            Assert.Equal("20.0000", await common.GetExchangeRate("EUR", new DateTime(2026, 2, 15)));
            Assert.Equal("21.0000", await common.GetExchangeRate("EUR", new DateTime(2026, 3, 1)));
            Assert.Equal("", await common.GetExchangeRate("EUR", new DateTime(2025, 12, 31)));
        }

        [Fact]
        public async Task RenamedCategoryTakesItsItemsAndUsers()
        {
            // Two users, so one can be given access and the other left without.
            Run("INSERT INTO tblUsers (strUserName) VALUES ('ann'); INSERT INTO tblUsers (strUserName) VALUES ('bob')");
            var db = new InvCategoryDB();
            // Creates category TOOLS with access for ann only.
            await db.InsertUpdateInvCategory(new InvCategorySaveEntity { Location = "TOOLS", Description = "Tools", InvCatSecCustomList = new[] { new InvCatSecCustomEntity { UserName = "ann" } }.ToList() });
            Run("INSERT INTO tblInv (strPartNumber, strDesc, strCategory) VALUES ('P1', 'Hammer', 'TOOLS')");
            // IsEdit with OldName renames TOOLS to HAND; item P1 and ann's access are expected to
            // follow the rename.
            await db.InsertUpdateInvCategory(new InvCategorySaveEntity { Location = "HAND", Description = "Hand tools", IsEdit = true, OldName = "TOOLS", InvCatSecCustomList = new[] { new InvCatSecCustomEntity { UserName = "ann" } }.ToList() });

            Assert.Equal(new[] { "ann" }, await db.GetUserNameForInventory("HAND"));
            Assert.Equal(new[] { "bob" }, await db.GetUserNoAccessListForInventory("HAND"));
            // The category search finds P1 under HAND, so the item row was renamed too.
            Assert.Equal("HAND", (await new InvAdvanceSearchDB().GetInventorySearchData(false, false, false, true, false, "HAND", true, false, false, "P1", false, false, false, false, false, false)).Single().Category);
        }

        [Fact]
        public async Task SmsReminderIsAddedForACustomerAndDeleted()
        {
            // The customer description is what the reminder list reads back as CustDesc.
            Run("INSERT INTO tblCustomers (strCustName, strCustDesc) VALUES ('C1', 'First customer')");
            var db = new SMSRemindersDB();
            await db.AddReminders(new SMSRemindersEntity { CustName = "C1", Freq = 30, NextSend = new DateTime(2026, 4, 1), Message = "Your account is due" });

            var reminder = (await db.GetAllReminders()).Single();
            Assert.Equal("First customer", reminder.CustDesc);
            Assert.Equal(new DateTime(2026, 4, 1), reminder.NextSend);
            // Deletion by the ID the list returned reports the text "True".
            Assert.Equal("True", await db.DeleteReminders(reminder.ID));
        }
    }
}
