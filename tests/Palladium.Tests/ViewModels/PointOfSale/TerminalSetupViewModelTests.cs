// Setting up an offline POS terminal without the window: saving records the terminal and builds
// its own database on its server (here the stand-in itself), which then holds the head office's
// connection, the downloaded items and the head office's document numbers.
using System.Data.SqlClient;
using System.Threading.Tasks;
using Palladium.Tests.Repository;
using Palladium.ViewModels.PointOfSale;
using Xunit;

namespace Palladium.Tests.ViewModels.PointOfSale
{
    [Collection("SqlServer")]
    public class TerminalSetupViewModelTests
    {
        /// <summary>
        /// Kept for its port and so that the terminal's database can be opened by name once the
        /// save has finished.
        /// </summary>
        private readonly SqlServerFixture _server;
        private readonly string _connection;

        public TerminalSetupViewModelTests(SqlServerFixture server)
        {
            _server = server;
            _connection = RepositoryDatabase.Open(server);
            // The options row, the BOLT10 item and the tblLastIDs counters are the head office
            // data that the terminal's new database is checked against below.
            Value(_connection, "INSERT INTO tblCoOpts (bitARDefDept) VALUES (0)");
            Value(_connection, "INSERT INTO tblInv (strPartNumber, strDesc, intType, bitInactive) VALUES ('BOLT10', 'Bolt 10mm', 1, 0)");
            // The invoice counter 41 is the value read back later from the terminal's copy.
            Value(_connection, "INSERT INTO tblLastIDs (lngInvNumber, lngSONumber, lngQuoteNumber, lngCNNumber, lngRCNumber) VALUES (41, 7, 3, 2, 5)");
        }

        /// <summary>
        /// Opens a fresh connection on each call, so either database can be queried; ExecuteScalar
        /// returns the first column of the first row, or null when there are no rows.
        /// </summary>
        private static object Value(string connection, string sql)
        {
            using (var cn = new SqlConnection(connection))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }

        [Fact]
        public async Task SavedTerminalGetsItsOfflineDatabase()
        {
            var vm = new TerminalSetupViewModel();
            // Recording the close event shows that the save ran to the end.
            bool closed = false;
            vm.eventCloseTerminalAddForm += () => closed = true;
            // The failed-status handler returns false and shows nothing, so the test never stops
            // on a form.
            vm.EvenOpenTerminalSetupFailedStatusForm += () => false;
            // Add mode is entered first, and the terminal's fields are filled in afterwards.
            vm.AddCommand.Execute(null);
            vm.TerminalSetupEntity.TerminalCode = "T1";
            vm.TerminalSetupEntity.Description = "Front till";
            // The terminal's server is the same SQL Server instance, reached over TCP on the
            // fixture's port.
            vm.ServerName = "127.0.0.1," + _server.Port;
            vm.TerminalSetupEntity.UserName = "sa";
            vm.TerminalSetupEntity.Password = SqlServerFixture.Password;

            await vm.SaveTerminal();

            Assert.True(closed);
            Assert.Equal("T1", Value(_connection, "SELECT strTerminalCode FROM tblTerminalSetup WHERE intTerminalId = 1"));
            // The terminal's database is opened by the name paldbOfflinePOS on that server.
            string terminal = _server.ConnectionString("paldbOfflinePOS");
            Assert.Equal("Bolt 10mm", Value(terminal, "SELECT strDesc FROM tblInv WHERE strPartNumber = 'BOLT10'"));
            Assert.Equal(1, System.Convert.ToInt32(Value(terminal, "SELECT COUNT(*) FROM tblTerminalServerConfiguration")));
            // The head office's last invoice number, 41, is carried over to the terminal rather
            // than reset.
            Assert.Equal(41L, System.Convert.ToInt64(Value(terminal, "SELECT MAX(lngInvNumber) FROM tblLastIDs")));
            // FailedStatus must not name tblInv, so the item download did not fail.
            Assert.DoesNotContain("tblInv:", vm.FailedStatus);
            Assert.Equal(1, System.Convert.ToInt32(Value(terminal, "SELECT COUNT(*) FROM tblCoOpts"))); // its computed options take no values
        }
    }
}
