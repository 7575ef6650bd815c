// 012's TerminalSetupDB on its local path: a head office company database and a terminal's own
// database on the SQL Server stand-in.
using System;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading.Tasks;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Tests.Schema;
using Xunit;

namespace Palladium.Tests.Repository.PointOfSale
{
    /// <summary>
    /// Keeps the fixture as well as the head office connection, since these tests also open other
    /// databases on the same server.
    /// </summary>
    [Collection("SqlServer")]
    public class TerminalSetupRepositoryTests
    {
        readonly SqlServerFixture _server;
        readonly string _headOffice;

        public TerminalSetupRepositoryTests(SqlServerFixture server)
        {
            _server = server;
            _headOffice = RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Static and given an explicit connection string, because tests here run SQL against
        /// master, the terminal database and head office.
        /// </summary>
        static void Run(string cnnString, string sql)
        {
            using (var cn = new SqlConnection(cnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task TerminalKeepsTheHeadOfficeConnectionThatThePOSReadsBack()
        {
            // Creates the terminal database through master; the DB_ID guard skips creation if it
            // already exists.
            Run(_server.ConnectionString("master"), "IF DB_ID('paldbOfflinePOS') IS NULL CREATE DATABASE paldbOfflinePOS");
            // The CreateDB script is found by a relative path from the test output folder.
            string script = File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "../../../../../001_NorreLio/src/PalladiumEnterprise/PalladiumCASSBAS/CreateDB.sql"));
            string offline = _server.ConnectionString("paldbOfflinePOS");
            // GO is a batch separator, not T-SQL, so SqlCommand cannot run the script whole. The
            // script is split on lines holding only GO, and just the batch creating
            // tblTerminalServerConfiguration is run. Single throws unless exactly one batch
            // matches.
            Run(offline, Regex.Split(script, @"^\s*GO\s*$", RegexOptions.Multiline).Single(b => b.Contains("CREATE TABLE [dbo].[tblTerminalServerConfiguration]")));
            // "host,port" is the SQL Server form for a non-default port, here the fixture's port
            // on loopback.
            var terminal = new TerminalSetupEntity { ServerName = "127.0.0.1," + _server.Port, UserName = "sa", Password = SqlServerFixture.Password };

            var db = new TerminalSetupDB();
            Assert.True(await db.CheckDatabaseExists(terminal));
            // The test reads the saved entry back through a TerminalSetupDB bound to the offline
            // database.
            await db.AddServerConnectionString(terminal);

            var server = await new TerminalSetupDB(offline).GetTerminalServerConfiguration();
            // Both values are stored encrypted. Decrypting with PL_EncryptKeyOwnership must yield
            // the head office catalog name and the login.
            Assert.Equal(new SqlConnectionStringBuilder(_headOffice).InitialCatalog, server.Database.DecryptString(SystemVariables.PL_EncryptKeyOwnership));
            Assert.Equal("sa", server.UserName.DecryptString(SystemVariables.PL_EncryptKeyOwnership));
        }

        [Fact]
        public async Task TerminalDownloadsCustomersAndThenOnlyThoseChangedSinceItsLastSync()
        {
            // A second CreateDB database plays the terminal. Rows are copied from head office into
            // it.
            string terminal = CompanyDatabase.Create(_server, "CreateDB");
            Run(_headOffice, "INSERT INTO tblCustomers (strCustName, strCity, dteUpdated) VALUES ('Alpha', 'Durban', '2026-01-01'), ('Beta', 'Cape Town', '2026-01-01')");
            var headOffice = new TerminalSetupDB(_headOffice);
            var local = new TerminalSetupDB(terminal);

            // With no since date, both seeded customers are returned.
            var page = headOffice.GetSyncDefaultDataByTableName("tblCustomers", "dteUpdated", 0, 500);
            Assert.Equal(2, page.Rows.Count);
            local.SyncDefaultDataMainServerToLocalServer(page);
            // The sync date recorded as successful is later than both rows' dteUpdated but earlier
            // than Beta's coming change.
            await local.UpdatePOSSyncStatus("success", "", new DateTime(2026, 2, 1), "tblCustomers");

            Run(_headOffice, "UPDATE tblCustomers SET strCity = 'Pretoria', dteUpdated = '2026-03-01' WHERE strCustName = 'Beta'");
            // GetPOSSyncDate returns the recorded date. Passing it as the since filter leaves only
            // Beta, whose dteUpdated is later.
            DateTime since = local.GetPOSSyncDate("tblCustomers");
            Assert.Equal(new DateTime(2026, 2, 1), since);
            page = headOffice.GetSyncDefaultDataByTableName("tblCustomers", "dteUpdated", 0, 500, since);
            Assert.Equal("Beta", Assert.Single(page.Rows.Cast<System.Data.DataRow>())["strCustName"]);
            local.SyncDefaultDataMainServerToLocalServer(page);

            // After the second sync there are still 2 rows and Beta's city is Pretoria, so the
            // changed row replaced its copy rather than adding one.
            using (var cn = new SqlConnection(terminal))
            using (var cmd = new SqlCommand("SELECT COUNT(*), MAX(CASE WHEN strCustName = 'Beta' THEN strCity END) FROM tblCustomers", cn))
            {
                cn.Open();
                using (var reader = cmd.ExecuteReader())
                {
                    reader.Read();
                    Assert.Equal(2, reader.GetInt32(0));
                    Assert.Equal("Pretoria", reader.GetString(1));
                }
            }
        }

        [Fact]
        public async Task TerminalKeepsSalesUntilTheyAreSentOnAndTillThenReportsThemPending()
        {
            // Built with no arguments, so both use the connection string set by
            // RepositoryDatabase.Open.
            var dashboard = new POSDashboardDB();
            var terminal = new TerminalSetupDB();
            Assert.False(await terminal.IsSyncInvoicePending());
            // Nothing is pending until an offline invoice is saved; the stored JSON holds the
            // document number.
            await dashboard.SaveOfflineInvoiceData("{\"DocumentNumber\":\"POS7\"}");
            Assert.True(await terminal.IsSyncInvoicePending());

            var kept = dashboard.GetOfflineInvoiceData().Single();
            Assert.Contains("POS7", kept.InvoiceData);
            // Marks the kept row with status 1 using its id. Afterwards nothing is pending and the
            // unsent list is empty.
            await dashboard.UpdateOfflineInvoiceDTSyncStatus(1, (int)kept.Id);
            Assert.False(await terminal.IsSyncInvoicePending());
            Assert.Empty(dashboard.GetOfflineInvoiceData());
        }

        [Fact]
        public async Task ApiDeleteSendsTheTerminalsConnectionStringAsOneRouteSegment()
        {
            // Binding to port 0 lets the OS choose a free port. The probe is then stopped so
            // HttpListener can take that port.
            var probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            int port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();
            var listener = new HttpListener();
            listener.Prefixes.Add("http://localhost:" + port + "/api/");
            listener.Start();
            // APIBaseAddress and IsApiAvail are static shared settings, so the old base address is
            // saved and restored in finally.
            string savedBase = SharedConstants.APIBaseAddress;
            try
            {
                SharedConstants.APIBaseAddress = "http://localhost:" + port + "/api";
                SharedConstants.IsApiAvail = true;
                string seenUrl = null;
                // Answers exactly one request: it records the raw URL and replies with the JSON
                // string "Success".
                Task server = Task.Run(async () =>
                {
                    var context = await listener.GetContextAsync();
                    seenUrl = context.Request.RawUrl;
                    byte[] bytes = Encoding.UTF8.GetBytes("\"Success\"");
                    context.Response.OutputStream.Write(bytes, 0, bytes.Length);
                    context.Response.Close();
                });
                // The connection string contains a backslash, semicolons, equals signs and spaces.
                // All must be escaped to stay inside one route segment.
                string connection = @"data source=OFFICE\SQLEXPRESS;initial catalog=paldbOfflinePOS;user id=sa;password=Till7";

                Assert.Equal("Success", await new TerminalSetupDB().DeleteTerminalSetup(7, connection));
                await server;
                // Worked example: a raw URL shaped "/api/a/b/7/c" splits into "", "api", "a", "b",
                // "7", "c" — six parts. The id is then at index 4, and index 5 unescapes back to
                // the whole connection string.
                string[] route = seenUrl.Split('/');
                Assert.Equal(6, route.Length);
                Assert.Equal("7", route[4]);
                Assert.Equal(connection, Uri.UnescapeDataString(route[5]));
            }
            finally
            {
                // Runs even when an assertion fails, so later tests do not inherit the API
                // settings or an open listener.
                SharedConstants.IsApiAvail = false;
                SharedConstants.APIBaseAddress = savedBase;
                listener.Stop();
            }
        }
    }
}
