// 012's LinkedAccountDB on its local path, on a CreateDB company database on the SQL Server
// stand-in: saving links each control account, and replacing the AR account posts the journal that
// moves its balance to the new one; an account a journal code uses is refused.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.Ledger
{
    /// <summary>
    /// Shares the SqlServer collection's fixture; each test starts from the seeded accounts and
    /// journal code.
    /// </summary>
    [Collection("SqlServer")]
    public class LinkedAccountRepositoryTests
    {
        readonly string _cnnString;

        /// <summary>
        /// 1100 is the AR link holding 300, 1110 is its replacement, and 6100 is the expense
        /// account of journal code JC-SUNDRY.
        /// </summary>
        public LinkedAccountRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance, bitLinkAR, bitLinkCEarnings) VALUES " +
                "('1100', 'Debtors', 1, 0, 300, 1, 0), ('1110', 'Debtors new', 1, 0, 0, 0, 0), ('3900', 'Current earnings', 3, 0, 0, 0, 1), ('6100', 'Sundries', 5, 0, 0, 0, 0);" +
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, intExpAcct) VALUES ('JC-SUNDRY', 'Sundries', 3, '6100')", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        decimal Value(string sql)
        {
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return Convert.ToDecimal(cmd.ExecuteScalar());
            }
        }

        /// <summary>
        /// Links the given AR account and 3900 as current earnings; SQGLNumber lists both as a
        /// comma-separated pair, and the balance of 300, old account 1100 and journal date describe
        /// what the balancing journal moves.
        /// </summary>
        static LinkedAccountSaveRequestEntity Request(string ar) => new LinkedAccountSaveRequestEntity
        {
            SQGLNumber = ar + ",3900", IsCurrentYearTable = true, LinkAR = ar, LinkCEarnings = "3900",
            ARBalance = 300m, ARJournalDate = new DateTime(2026, 6, 1), OldARAccount = "1100",
        };

        [Fact]
        public async Task ReplacingTheARAccountLinksItAndMovesTheBalance()
        {
            var db = new LinkedAccountDB();
            // The due balance of the old AR account is its seeded 300.
            Assert.Equal(300m, db.GetBalanceDueByAccountType("1100", 41));
            var request = Request("1110");

            // An empty result means nothing refused the save.
            Assert.Empty(await db.SaveLinkedAccount(request));
            // The balancing journal is posted after the save and moves the 300 from 1100 to 1110.
            db.CreateJournalEntriesToBalanceAccounts(request);

            var accounts = (await db.GetAllAccounts()).ToList();
            Assert.True(accounts.Single(a => a.GLNumber == "1110").LinkAR);
            Assert.False(accounts.Single(a => a.GLNumber == "1100").LinkAR);
            Assert.Equal(0m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1100'"));
            Assert.Equal(300m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1110'"));
            // The journal date found on the new account is the request's ARJournalDate.
            Assert.Equal(new DateTime(2026, 6, 1), db.GetJournalDate("1110"));
        }

        [Fact]
        public async Task AnAccountAJournalCodeUsesIsRefused()
        {
            // The refusal lists the journal code that uses 6100.
            var refused = (await new LinkedAccountDB().SaveLinkedAccount(Request("6100"))).Single();

            Assert.Equal("JC-SUNDRY", refused.PartNumber);
            // The old AR account keeps its link, so a refused save changes no flags.
            Assert.Equal(1m, Value("SELECT COUNT(*) FROM tblAccounts WHERE intGLNumber = '1100' AND bitLinkAR = 1"));
        }
    }
}
