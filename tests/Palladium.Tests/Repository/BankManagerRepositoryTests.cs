// 012's bank-manager repositories on their local path, on a CreateDB company database on the SQL
// Server stand-in: a custom statement layout kept and replaced, a bank feed set-up linked only
// while it pairs the expected accounts, and a feed's lines kept for review (pending and duplicate
// lines left out), moved to processed and run from the opening balance.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using Palladium.BusinessService.Business.BankManager;
using Palladium.DataAccess.Repository.Business.BankManager;
using Palladium.Entities.Business;
using Palladium.Entities.Yodlee;
using Xunit;

namespace Palladium.Tests.Repository
{
    [Collection("SqlServer")]
    public class BankManagerRepositoryTests
    {
        public BankManagerRepositoryTests(SqlServerFixture server)
        {
            // The connection string is not kept. The repositories here take no connection argument
            // and use the database this call makes current.
            RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Each source field's destination id counts down from the number of fields. For three
        /// sources, Date→F3, Amount→F2 and Text→F1. Source order and destination order are
        /// therefore reversed, so a read in either order is told apart.
        /// </summary>
        private static ImportLayoutEntity Layout(params string[] sources) => new ImportLayoutEntity
        {
            LayoutName = "Nordbank",
            ImportFileType = 1,
            ImportLayoutMappings = new ObservableCollection<ImportLayoutMapping>(sources.Select((s, i) => new ImportLayoutMapping { SourceField = s, SourceFieldId = i, DestField = "F" + (sources.Length - i), DestFieldId = sources.Length - i })),
        };

        [Fact]
        public void CustomLayoutIsKeptAndReplaced()
        {
            var db = new CustomLayoutDB();
            db.AddCustomLayout(Layout("Date", "Amount", "Text"));
            // A second layout saved under the same name has to replace the first one's mappings
            // rather than add to them.
            db.AddCustomLayout(Layout("Booked", "Sum"));

            Assert.Equal("Nordbank", db.GetImportLayouts().Single().LayoutName);
            // The second layout maps Booked→F2 and Sum→F1, so Sum, Booked is that layout in
            // destination order and the reverse of its source order.
            Assert.Equal(new[] { "Sum", "Booked" }, db.GetImportLayoutMappings("Nordbank").Select(m => m.SourceField));
            db.DeleteImportLayout("Nordbank");
            Assert.Empty(db.GetImportLayouts());
        }

        [Fact]
        public async Task FeedSetUpIsLinkedOnlyWhileItPairsTheExpectedAccounts()
        {
            var db = new BankConfigurationDB();
            // Saves the set-up that pairs the ledger bank account with the bank's account number,
            // then reads back its generated id through the checkpoint lookup.
            await db.SaveBankConfiguration(new BankConfigurationEntity { PalladiumBankAccount = "8400", AccountNumber = "DK-1", IdBank = 3, BankName = "Nordbank" });
            var saved = (await db.FindYodleeSynchronizationCheckpointsAsync(0, "DK-1", "8400", CancellationToken.None)).Single();

            // Linking with an account number other than the one saved has to return false and link
            // nothing. The same call with the saved pair returns true and stores the linked
            // account id.
            Assert.False(await db.TryUpdateYodleeLinkedAccountAsync((int)saved.Id, "DK-2", "8400", "A7", "P7", CancellationToken.None));
            Assert.True(await db.TryUpdateYodleeLinkedAccountAsync((int)saved.Id, "DK-1", "8400", "A7", "P7", CancellationToken.None));
            Assert.Equal("A7", (await db.GetBankAccountList(3)).Single().AccountId);
        }

        [Fact]
        public async Task FeedLinesAreKeptForReviewAndRunFromTheOpeningBalance()
        {
            // The import needs a saved configuration to attach lines to. Its id is taken from the
            // single configuration in the list.
            await new BankConfigurationDB().SaveBankConfiguration(new BankConfigurationEntity { PalladiumBankAccount = "8400", AccountNumber = "DK-1", IdBank = 3 });
            long id = (await new BankConfigurationDB().GetBankConfigurationList()).Single().Id;
            // Each line's description repeats its reference, and its date is a day of one fixed
            // month. That day sets the order the running balances follow.
            YodleeStatementTransaction Line(string reference, string status, string type, decimal amount, int day) =>
                new YodleeStatementTransaction { Reference = reference, Status = status, TransactionType = type, Amount = amount, TransactionDate = new DateTime(2026, 3, day), Description = reference };
            var request = new YodleeStatementImportRequest
            {
                ConfigurationId = id, YodleeAccountNumber = "DK-1", PalladiumAccountNumber = "8400", RetrievedAt = new DateTime(2026, 3, 10),
                Transactions = new List<YodleeStatementTransaction> { Line("1", "POSTED", "CREDIT", 100, 1), Line("2", "POSTED", "DEBIT", 30, 2), Line("3", "PENDING", "DEBIT", 5, 3), Line("1", "POSTED", "CREDIT", 100, 1) },
            };

            var result = await new YodleeStatementImportService().ImportTransactionsAsync(request, CancellationToken.None);
            Assert.Equal(2, result.ImportedCount);
            Assert.Equal(1, result.PendingStatusSkippedCount);
            Assert.Equal(1, result.DuplicateSkippedCount);
            // The same request sent again imports nothing, because both kept lines now match what
            // is stored.
            Assert.Equal(0, (await new YodleeStatementImportService().ImportTransactionsAsync(request, CancellationToken.None)).ImportedCount);

            var db = new YodleeStatementImportDB();
            // With an opening balance of 1000, the credit of 100 runs to 1100 and the debit of 30
            // runs to 1070. The pending 5 plays no part because it was never kept.
            await db.UpdateYodleeOpeningBalance(1000, "8400");
            var pending = (await db.GetYodleeBankImportStatement("DK-1", "8400", 0, new DateTime(2026, 3, 1), new DateTime(2026, 3, 31), 1000)).ToList();
            Assert.Equal(new[] { 1100m, 1070m }, pending.Select(l => l.RunningBalance));
            Assert.Equal(1070m, (await db.GetYodleeBankBalance("8400")).Single().BankBalance);
            // Asked for the balance as at the second line's day, the read gives 1100: the balance
            // after the earlier lines and before that day's debit.
            Assert.Equal(1100m, (await db.GetVirctualOpeningBalance("8400", new DateTime(2026, 3, 2))).Single().RunningBalance);

            // Marking the first kept line as processed moves it out of the pending list (status 0)
            // and into the processed list (status 1). Each list then holds one line.
            await db.UpdateYodleeProcessedPending(pending[0].Id.ToString(), "8400", 0);
            Assert.Equal("2", (await db.GetYodleeBankImportStatement("DK-1", "8400", 0, new DateTime(2026, 3, 1), new DateTime(2026, 3, 31), 0)).Single().Reference);
            Assert.Equal("1", (await db.GetYodleeBankImportStatement("DK-1", "8400", 1, new DateTime(2026, 3, 1), new DateTime(2026, 3, 31), 0)).Single().Reference);
        }
    }
}
