// 009's data helpers (JSqlCommand, General) on a company database made by the CreateDB script on
// the SQL Server stand-in.
using System.Data;
using System.Data.SqlClient;
using Palladium.Controls;
using Palladium.Tests.Schema;
using Xunit;

namespace Palladium.Tests.Controls
{
    /// <summary>
    /// Shares the SqlServer collection fixture, so these tests use that one server and do not run
    /// in parallel with the other tests in that collection.
    /// </summary>
    [Collection("SqlServer")]
    public class DataHelperTests
    {
        readonly string _cnn;

        public DataHelperTests(SqlServerFixture server)
        {
            // xUnit builds a new instance for each test, so Create runs once per test.
            _cnn = CompanyDatabase.Create(server, "CreateDB");
        }

        /// <summary>
        /// Runs SQL on a separate connection, outside JSqlCommand, so a test can change or count
        /// rows without going through the helper under test.
        /// </summary>
        object Scalar(string sql)
        {
            using (var cn = new SqlConnection(_cnn))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }

        [Fact]
        public void ReaderIsServedFromTheCacheUntilClearSQLS()
        {
            // ClearSQLS empties JSqlCommand's static reader cache; it runs first so that no result
            // from an earlier test can be served.
            JSqlCommand.ClearSQLS();
            Scalar("INSERT INTO tblCurrency (strCurrency, strCurrName) VALUES ('ZAR', 'Rand')");
            using (var cn = new SqlConnection(_cnn))
            {
                var cmd = new SqlCommand("SELECT strCurrName FROM tblCurrency WHERE strCurrency = @strCurrency", cn);
                cmd.Parameters.AddWithValue("@strCurrency", "ZAR");
                using (DataTableReader dr = JSqlCommand.ExecuteReader(cmd))
                {
                    Assert.True(dr.Read());
                    Assert.Equal("Rand", dr.GetString(0));
                }

                // The update goes straight to the table, yet the same command still reads Rand,
                // since the second ExecuteReader answers from the cache.
                Scalar("UPDATE tblCurrency SET strCurrName = 'South African Rand'");
                using (DataTableReader dr = JSqlCommand.ExecuteReader(cmd))
                {
                    dr.Read();
                    Assert.Equal("Rand", dr.GetString(0));
                }

                JSqlCommand.ClearSQLS();
                using (DataTableReader dr = JSqlCommand.ExecuteReader(cmd))
                {
                    dr.Read();
                    Assert.Equal("South African Rand", dr.GetString(0));
                }
            }
        }

        [Fact]
        public void QueuedStatementsRunTogetherOnRealExecute()
        {
            // ExecuteNonQuery on an instance only queues the command, as the zero count shows;
            // nothing reaches the table until RealExecute runs the queue inside the given
            // transaction.
            var batch = new JSqlCommand();
            using (var cn = new SqlConnection(_cnn))
            {
                // The quote in O'B checks that a queued parameter value reaches the table
                // unchanged when the batch runs.
                foreach (string code in new[] { "USD", "O'B" })
                {
                    var cmd = new SqlCommand("INSERT INTO tblCurrency (strCurrency, strCurrName, intDecimals) VALUES (@strCurrency, @strCurrName, @intDecimals)", cn);
                    cmd.Parameters.AddWithValue("@strCurrency", code);
                    cmd.Parameters.AddWithValue("@strCurrName", "Name " + code);
                    cmd.Parameters.AddWithValue("@intDecimals", 2);
                    batch.ExecuteNonQuery(cmd);
                }
                Assert.Equal(0, (int)Scalar("SELECT COUNT(*) FROM tblCurrency"));

                // The connection is opened only here, so queuing the commands needed no open
                // connection.
                cn.Open();
                using (SqlTransaction trans = cn.BeginTransaction())
                {
                    batch.RealExecute(trans);
                    trans.Commit();
                }
            }
            Assert.Equal(2, (int)Scalar("SELECT COUNT(*) FROM tblCurrency WHERE intDecimals = 2"));
            Assert.Equal("Name O'B", Scalar("SELECT strCurrName FROM tblCurrency WHERE strCurrency = 'O''B'"));
        }

        [Fact]
        public void SafeGettersTurnNullIntoEmptyValues()
        {
            Scalar("INSERT INTO tblCurrency (strCurrency, strCurrName, intDecimals) VALUES ('EUR', NULL, NULL)");
            // OpenConnection hands back the same connection for the same string, as Assert.Same
            // shows; CloseConnection in finally closes it, which the last check confirms.
            SqlConnection cn = General.OpenConnection(_cnn);
            Assert.Same(cn, General.OpenConnection(_cnn));
            try
            {
                using (var cmd = new SqlCommand("SELECT strCurrency, strCurrName, CAST(intDecimals AS int) FROM tblCurrency", cn))
                using (SqlDataReader dr = cmd.ExecuteReader())
                {
                    Assert.True(dr.Read());
                    Assert.Equal("EUR", dr.SafeGetString(0));
                    Assert.Equal("", dr.SafeGetString(1));
                    // SafeGetString turns a NULL column into an empty string, while SafeGetInt32
                    // gives null.
                    Assert.Null(dr.SafeGetInt32(2));
                }
            }
            finally
            {
                General.CloseConnection();
            }
            Assert.Equal(ConnectionState.Closed, cn.State);
        }
    }
}
