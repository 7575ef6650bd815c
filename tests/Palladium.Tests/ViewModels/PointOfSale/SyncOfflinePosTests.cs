// 008's offline POS sync run the way 001 runs it at start-up (ApplyManualSync): a terminal's own
// company database holds the server's connection and a customer added while offline; the sync
// sends the customer to the server company database and marks the queued row synced; while the
// server rejects it, the row stays pending with the server's error for the next run.
using System;
using System.Data.SqlClient;
using System.IO;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Tests.Repository;
using Palladium.Tests.Schema;
using Palladium.ViewModels.HelperClasses;
using Xunit;

namespace Palladium.Tests.ViewModels.PointOfSale
{
    [Collection("SqlServer")]
    public class SyncOfflinePosTests
    {
        readonly SqlServerFixture _server;

        public SyncOfflinePosTests(SqlServerFixture server)
        {
            _server = server;
        }

        static object Scalar(string cnnString, string sql, params SqlParameter[] parameters)
        {
            using (var cn = new SqlConnection(cnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cmd.Parameters.AddRange(parameters);
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }

        [Fact]
        public void ManualSyncSendsACustomerAddedOfflineToTheServerAndKeepsItPendingWhileTheServerRejectsIt()
        {
            string headOffice = CompanyDatabase.Create(_server, "CreateDB");
            string terminal = RepositoryDatabase.Open(_server);
            string key = SystemVariables.PL_EncryptKeyOwnership;
            Scalar(terminal, "INSERT INTO tblTerminalServerConfiguration (ServerName, [Database], UserName, Password) VALUES (@s, @d, @u, @p)",
                new SqlParameter("@s", ("127.0.0.1," + _server.Port).EncryptString(key)),
                new SqlParameter("@d", new SqlConnectionStringBuilder(headOffice).InitialCatalog.EncryptString(key)),
                new SqlParameter("@u", "sa".EncryptString(key)),
                new SqlParameter("@p", SqlServerFixture.Password.EncryptString(key)));
            string setupFile = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalSetup.xml";
            // The program's backslash path is a folder under MONO_IOMAP=all (as CI runs) and one file name without it.
            Directory.CreateDirectory(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Palladium"));
            bool madeSetupFile = !File.Exists(setupFile);
            if (madeSetupFile)
                File.WriteAllText(setupFile, "<TerminalSetup><TerminalId>1</TerminalId></TerminalSetup>");
            try
            {
                new CustomerDB().SaveOfflineCustomerData(new CustomerDetailEntity { CustomerName = "Offline Walk-in" }.JSONSerilaize()).Wait();
                Scalar(headOffice, "DROP TABLE tblCustomerCenter");

                Assert.True(new SyncOfflinePos().ApplyManualSync());
                Assert.Equal(0, Convert.ToInt32(Scalar(terminal, "SELECT intSyncStatus FROM tblOfflineCustomerDT")));
                Assert.NotEmpty((string)Scalar(terminal, "SELECT strErrorMessage FROM tblOfflineCustomerDT"));

                Scalar(headOffice, "CREATE TABLE tblCustomerCenter (strCustName nvarchar(255) NULL, uidCenterID uniqueidentifier NULL)");
                Assert.True(new SyncOfflinePos().ApplyManualSync());

                Assert.Equal(1, Scalar(headOffice, "SELECT COUNT(*) FROM tblCustomers WHERE strCustName = @n", new SqlParameter("@n", "Offline Walk-in")));
                Assert.Equal(1, Convert.ToInt32(Scalar(terminal, "SELECT intSyncStatus FROM tblOfflineCustomerDT")));
            }
            finally
            {
                if (madeSetupFile)
                    File.Delete(setupFile);
            }
        }
    }
}
