// The main program (001) fills tables with INSERTs that name no columns, so the CreateDB tables must
// take its values in its order: the invoice's customer transaction (frmSales.31.vb) and the company
// options save (frmCompanyOptions.7.vb), their SQL text as 001 has it.
using System;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Xunit;

namespace Palladium.Tests.Schema
{
    /// <summary>
    /// This class shares the SqlServer collection fixture with the other schema tests.
    /// </summary>
    [Collection("SqlServer")]
    public class PositionalInsertTests
    {
        readonly string _cnn;

        /// <summary>
        /// RepositoryDatabase.Open runs before each test, because xUnit creates a new instance for
        /// every test.
        /// </summary>
        public PositionalInsertTests(SqlServerFixture server)
        {
            _cnn = Palladium.Tests.Repository.RepositoryDatabase.Open(server);
        }

        [Fact]
        public void InvoiceCustomerTransactionGoesInAsTheMainProgramWritesIt()
        {
            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                // The INSERT names no columns, so its 24 values must match the table's insertable
                // columns in both number and order. A column added, removed or moved breaks the
                // insert or shifts every value after it.
                var cmd = new SqlCommand("INSERT INTO tblCustTrans VALUES (@lngCustTrID," +
                    "@strCustID,@dteSystemDate,@dteJournalDate,@strUserName,@strInvDocID,@strInvDepNumber," +
                    "@strSoNumber,@intTransType,@decInvAmount,@SQdecInvAmountF,@SQstrCurrency,@SQbitIsForeign," +
                    "@SQdecExchange,@SQbitDocReRated,@SQdteReRated," +
                    "@SQdecReRateCumltveValue,@SQbitSettled,@SQdecDiscAvail,@SQdecDiscAvailF,@SQdteDiscExpires,@SQdteDueDate,@SQstrJEDocID,@SQstrOrdDocID)", cn);
                cmd.Parameters.AddWithValue("@lngCustTrID", 1L);
                cmd.Parameters.AddWithValue("@strCustID", "CASH");
                cmd.Parameters.AddWithValue("@dteSystemDate", DateTime.Today);
                cmd.Parameters.AddWithValue("@dteJournalDate", DateTime.Today);
                cmd.Parameters.AddWithValue("@strUserName", "Administrator");
                cmd.Parameters.AddWithValue("@strInvDocID", "IN000001");
                cmd.Parameters.AddWithValue("@strInvDepNumber", "REF");
                cmd.Parameters.AddWithValue("@strSoNumber", "");
                cmd.Parameters.AddWithValue("@intTransType", 1);
                cmd.Parameters.AddWithValue("@decInvAmount", 115m);
                cmd.Parameters.AddWithValue("@SQdecInvAmountF", 0m);
                cmd.Parameters.AddWithValue("@SQstrCurrency", "ZAR");
                cmd.Parameters.AddWithValue("@SQbitIsForeign", false);
                cmd.Parameters.AddWithValue("@SQdecExchange", 1m);
                cmd.Parameters.AddWithValue("@SQbitDocReRated", false);
                // A missing re-rate date is passed as DBNull.Value directly, since AddWithValue
                // gives a C# null no value.
                cmd.Parameters.AddWithValue("@SQdteReRated", DBNull.Value);
                cmd.Parameters.AddWithValue("@SQdecReRateCumltveValue", 0m);
                cmd.Parameters.AddWithValue("@SQbitSettled", false);
                cmd.Parameters.AddWithValue("@SQdecDiscAvail", 0m);
                cmd.Parameters.AddWithValue("@SQdecDiscAvailF", 0m);
                cmd.Parameters.AddWithValue("@SQdteDiscExpires", DateTime.Today);
                cmd.Parameters.AddWithValue("@SQdteDueDate", DateTime.Today.AddDays(30));
                cmd.Parameters.AddWithValue("@SQstrJEDocID", DBNull.Value);
                cmd.Parameters.AddWithValue("@SQstrOrdDocID", DBNull.Value);
                // One row must be written. The strCustName read below shows that the second value
                // lands in that column, even though its parameter is named strCustID.
                Assert.Equal(1, cmd.ExecuteNonQuery());
                // 001 reads the customer back as tblCustTrans.strCustName.
                Assert.Equal("CASH", new SqlCommand("SELECT tblCustTrans.strCustName FROM tblCustTrans WHERE strInvDocID = 'IN000001'", cn).ExecuteScalar());
            }
        }

        [Fact]
        public async Task CompanyOptionsAndLastNumbersSaveAsTheMainProgramWritesThem()
        {
            // The INSERT texts are taken from the form's source, so the test follows that SQL as
            // it is written there.
            string source = File.ReadAllText(MainProgramFile("frmCompanyOptions.7.vb"));
            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                foreach (string table in new[] { "tblCoOpts", "tblLastIDs" })
                {
                    // Each table is emptied first, so the single-value SELECTs below see only the
                    // row this insert makes.
                    new SqlCommand("DELETE FROM " + table, cn).ExecuteNonQuery();
                    var cmd = new SqlCommand(InsertText(source, table), cn);
                    // Binds every distinct @name in the extracted text to 0. Distinct is needed
                    // because adding the same parameter name twice makes the command fail.
                    foreach (string name in Regex.Matches(cmd.CommandText, @"@\w+").Cast<Match>().Select(m => m.Value).Distinct())
                        cmd.Parameters.AddWithValue(name, 0);
                    // Exactly one row per table shows that the number of values fits the table's
                    // columns.
                    Assert.Equal(1, cmd.ExecuteNonQuery());
                }
                // The flag went in as 0, so it reads back as false before the repository call.
                Assert.Equal(false, new SqlCommand("SELECT bitARReceiptsOnSalesOrder FROM tblCoOpts", cn).ExecuteScalar());
            }
            // Switched on where a sale on terms needs it (SalesDB.UpdateReceiptOnSalesOrder, as frmTerms does).
            await new SalesDB().UpdateReceiptOnSalesOrder();
            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                Assert.Equal(true, new SqlCommand("SELECT bitARReceiptsOnSalesOrder FROM tblCoOpts", cn).ExecuteScalar());
            }
        }

        // The SQL text of the form's "INSERT INTO <table> VALUES (...)": its string literals joined.
        static string InsertText(string source, string table)
        {
            // The search starts at the opening quote of the INSERT literal and stops at the
            // command constructor's arguments. Only the literals of that one statement are joined;
            // if the text is not found, start is -1 and the next IndexOf throws.
            int start = source.IndexOf("\"INSERT INTO " + table + " VALUES", StringComparison.Ordinal);
            int end = source.IndexOf(", mSystemVariables.cn, trans)", start, StringComparison.Ordinal);
            return string.Concat(Regex.Matches(source.Substring(start, end - start), "\"([^\"]*)\"").Cast<Match>().Select(m => m.Groups[1].Value));
        }

        /// <summary>
        /// Walks up from the test binary's folder to the first folder that holds the main program
        /// file. It throws FileNotFoundException if no folder up to the root has it.
        /// </summary>
        static string MainProgramFile(string name)
        {
            for (var dir = new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory); dir != null; dir = dir.Parent)
            {
                string path = Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", name);
                if (File.Exists(path)) return path;
            }
            throw new FileNotFoundException(name);
        }
    }
}
