using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Sql;
using System.Data.SqlClient;
using System.Linq;
using NorreLio.Palladium.Common.Database;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;

namespace Palladium.BusinessService.PointOfSale
{
    /// <summary>
    /// Offline POS terminals. The head office keeps its terminals in tblTerminalSetup; each terminal
    /// has its own database paldbOfflinePOS (the company schema) on its own server, holding the head
    /// office's connection in tblTerminalServerConfiguration (encrypted with the ownership key), the
    /// data it downloads from the head office and the sales it keeps until they are sent on
    /// (tblOfflineInvoiceDT, intSyncStatus 1 once sent). tblPOSSyncStatus holds the time of each
    /// table's last download.
    /// </summary>
    public class TerminalSetupService : ServiceBase
    {
        public const string OfflineDatabase = "paldbOfflinePOS";

        /// <summary>
        /// The tables a terminal downloads: name, the column holding a row's last change (TableType;
        /// empty: always downloaded whole) and the key columns a downloaded row replaces by (empty:
        /// the table is replaced whole).
        /// </summary>
        private static readonly string[][] SyncTables =
        {
            new[] { "tblCompany", "", "" },
            new[] { "tblCoOpts", "", "" },
            new[] { "tblUsers", "", "strUserName" },
            new[] { "tblPOSDrsGroup", "", "strDrawerGroup" },
            new[] { "tblCustomers", "dteUpdated", "strCustName" },
            new[] { "tblPOSDr", "", "strDrawerName" },
            new[] { "tblPOSDrs", "", "strDrawerName" },
            new[] { "tblPOSDrTenderTypes", "", "strDrawerName,strTenderTypeName" },
            new[] { "tblInv", "dteLastUpdated", "strPartNumber" },
            new[] { "tblInvCatSec", "", "strCategory,strUserName" },
            new[] { "tblDiscountMatrix", "", "" },
            new[] { "tblProfileMenu", "", "intProfileID" },
            new[] { "tblProfileMenuItems", "", "" },
            new[] { "tblPricelistsCatBuyout", "", "" },
            new[] { "tblAccountsLY", "", "intGLNumber" },
            new[] { "tblAccountsSec", "", "intGLNumber,strUserName" },
        };

        private const string TerminalColumns = "intTerminalId AS TerminalId, strTerminalCode AS TerminalCode, strDescription AS Description, strServerName AS ServerName, strUserName AS UserName, strPassword AS Password";

        private readonly string _connectionString;

        public TerminalSetupService()
        {
        }

        public TerminalSetupService(string connectionString) : base(connectionString)
        {
            _connectionString = connectionString;
        }

        public IEnumerable<TerminalSetupEntity> GetTerminalSetups() => Query<TerminalSetupEntity>("SELECT " + TerminalColumns + " FROM tblTerminalSetup ORDER BY intTerminalId");

        /// <summary>Saves the terminal (a new one, id 0, takes the next id) and returns its id.</summary>
        public int AddTerminalSetup(TerminalSetupEntity terminalSetupEntity)
        {
            var terminal = terminalSetupEntity;
            using (var db = Open(true))
            {
                if (terminal.TerminalId == 0)
                    terminal.TerminalId = db.Scalar<int>("SELECT ISNULL(MAX(intTerminalId), 0) + 1 FROM tblTerminalSetup");
                var row = new { intTerminalId = terminal.TerminalId, strTerminalCode = terminal.TerminalCode, strDescription = terminal.Description, strServerName = terminal.ServerName, strUserName = terminal.UserName, strPassword = terminal.Password };
                if (db.Execute("UPDATE tblTerminalSetup SET strTerminalCode = @strTerminalCode, strDescription = @strDescription, strServerName = @strServerName, strUserName = @strUserName, strPassword = @strPassword WHERE intTerminalId = @intTerminalId", row) == 0)
                    db.Execute("INSERT INTO tblTerminalSetup (intTerminalId, strTerminalCode, strDescription, strServerName, strUserName, strPassword) VALUES (@intTerminalId, @strTerminalCode, @strDescription, @strServerName, @strUserName, @strPassword)", row);
                db.Commit();
            }
            return terminal.TerminalId;
        }

        public int GetNextTerminalId() => Scalar<int>("SELECT ISNULL(MAX(intTerminalId), 0) + 1 FROM tblTerminalSetup");

        public string DeleteTerminalSetups(int TerminalId)
        {
            Execute("DELETE FROM tblTerminalSetup WHERE intTerminalId = @SQID", new { SQID = TerminalId });
            return Success;
        }

        /// <summary>Deletes the terminal from the terminal list of the database the connection string opens.</summary>
        public string DeleteTerminalSetups(int TerminalId, string connectionString) => new TerminalSetupService(connectionString).DeleteTerminalSetups(TerminalId);

        /// <summary>The head office's connection kept in the terminal's database (still encrypted), or null.</summary>
        public TerminalServerConfiguration GetTerminalServerConfiguration() => Single<TerminalServerConfiguration>("SELECT TOP 1 ServerName, [Database], UserName, Password FROM tblTerminalServerConfiguration");

        /// <summary>Keeps the head office's connection (this service's company database) in the terminal's database, encrypted.</summary>
        public string AddServerConnectionString(TerminalSetupEntity terminalSetupEntity)
        {
            var server = new SqlConnectionStringBuilder(string.IsNullOrEmpty(_connectionString) ? new ManageConnectionString().GetConnection("") : _connectionString);
            string key = SystemVariables.PL_EncryptKeyOwnership;
            using (var db = new Db(TerminalConnection(terminalSetupEntity, OfflineDatabase), true))
            {
                db.Execute("DELETE FROM tblTerminalServerConfiguration");
                db.Execute("INSERT INTO tblTerminalServerConfiguration (ServerName, [Database], UserName, Password) VALUES (@ServerName, @Database, @UserName, @Password)",
                    new { ServerName = server.DataSource.EncryptString(key), Database = server.InitialCatalog.EncryptString(key), UserName = server.UserID.EncryptString(key), Password = server.Password.EncryptString(key) });
                db.Commit();
            }
            return Success;
        }

        /// <summary>Whether the terminal's server holds its offline database.</summary>
        public bool CheckDatabaseExists(TerminalSetupEntity terminalSetupEntity)
        {
            using (var db = new Db(TerminalConnection(terminalSetupEntity, "master"), false))
                return db.Scalar<object>("SELECT DB_ID(@SQName)", new { SQName = OfflineDatabase }) != null;
        }

        /// <summary>Creates the terminal's offline database on its server with the company schema.</summary>
        public string CreateOfflinePOSDb(TerminalSetupEntity terminalSetupEntity)
        {
            if (!CheckDatabaseExists(terminalSetupEntity))
            {
                using (var db = new Db(TerminalConnection(terminalSetupEntity, "master"), false))
                    db.Execute("CREATE DATABASE [" + OfflineDatabase + "]");
            }
            using (var connection = new SqlConnection(TerminalConnection(terminalSetupEntity, OfflineDatabase)))
            {
                var cn = connection;
                var schema = new clDBOpts(ref cn, clDBOpts.PalladiumApplication.Enterprise);
                schema.UpgradeDBPremiumCross1Tables();
                schema.RunScriptFunctions();
                schema.RunScriptViews();
                schema.RunScriptSPs();
            }
            return Success;
        }

        public string DeleteTerminalSetupDb(TerminalSetupEntity terminalSetupEntity)
        {
            SqlConnection.ClearAllPools();
            using (var db = new Db(TerminalConnection(terminalSetupEntity, "master"), false))
                db.Execute("DROP DATABASE [" + OfflineDatabase + "]");
            return Success;
        }

        public string RestorePOSDatabase(string path, TerminalSetupEntity terminalSetupEntity)
        {
            SqlConnection.ClearAllPools();
            using (var db = new Db(TerminalConnection(terminalSetupEntity, "master"), false))
                db.Execute("RESTORE DATABASE [" + OfflineDatabase + "] FROM DISK = @SQPath WITH REPLACE", new { SQPath = path });
            return Success;
        }

        /// <summary>Removes from the terminal's database the kept sales and customers already sent on.</summary>
        public string POSTerminalCleanUp(TerminalSetupEntity terminalSetupEntity)
        {
            using (var db = new Db(TerminalConnection(terminalSetupEntity, OfflineDatabase), true))
            {
                db.Execute("DELETE FROM tblOfflineInvoiceDT WHERE intSyncStatus = 1");
                db.Execute("DELETE FROM tblOfflineCustomerDT WHERE intSyncStatus = 1");
                db.Commit();
            }
            return Success;
        }

        /// <summary>The servers SQL Server announces on the network (ServerName, InstanceName, …).</summary>
        public DataTable SQLServerList() => SqlDataSourceEnumerator.Instance.GetDataSources();

        /// <summary>Whether sales kept on this terminal are still to be sent on.</summary>
        public bool IsSyncInvoicePending() => Scalar<int>("SELECT COUNT(*) FROM tblOfflineInvoiceDT WHERE ISNULL(intSyncStatus, 0) <> 1") > 0;

        public IEnumerable<SyncDefaultDataTable> GetSyncDefaultDataTableNames() => SyncTables.Select(t => new SyncDefaultDataTable { TableName = t[0], TableType = t[1] });

        /// <summary>
        /// Rows fromRow to toRow (numbered from 1 in key order) of a table a terminal downloads; with
        /// a sync date, only rows changed since (tables with a change column).
        /// </summary>
        public DataTable GetSyncDefaultDataByTableName(string tableName, string tableType, int fromRow, int toRow, DateTime? syncDate)
        {
            string[] table = SyncTable(tableName);
            string order = table[2].Length == 0 ? "(SELECT NULL)" : table[2];
            string where = syncDate.HasValue && table[1].Length > 0 ? " WHERE " + table[1] + " >= @SQSince" : "";
            DataTable rows = Table("SELECT * FROM (SELECT *, ROW_NUMBER() OVER (ORDER BY " + order + ") AS intSyncRow FROM " + table[0] + where + ") R WHERE intSyncRow BETWEEN @SQFrom AND @SQTo ORDER BY intSyncRow",
                new { SQSince = syncDate, SQFrom = fromRow, SQTo = toRow });
            rows.Columns.Remove("intSyncRow");
            rows.TableName = table[0];
            return rows;
        }

        /// <summary>Stores downloaded rows (the table's name is the DataTable's) in this database, replacing those of the same key.</summary>
        public string SyncDefaultDataMainServerToLocalServer(DataTable dataTable)
        {
            string[] table = SyncTable(dataTable.TableName);
            string[] keys = table[2].Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
            string[] columns = dataTable.Columns.Cast<DataColumn>().Select(c => c.ColumnName).ToArray();
            // Computed columns (tblCoOpts' read-only options) take no values: only the table's stored columns are copied.
            HashSet<string> stored;
            using (var db = Open()) stored = new HashSet<string>(db.Values<string>("SELECT name FROM sys.columns WHERE object_id = OBJECT_ID(@SQTable) AND is_computed = 0", new { SQTable = table[0] }), StringComparer.OrdinalIgnoreCase);
            columns = columns.Where(stored.Contains).ToArray();
            string insert = "INSERT INTO " + table[0] + " (" + string.Join(", ", columns.Select(c => "[" + c + "]")) + ") VALUES (" + string.Join(", ", columns.Select((c, i) => "@p" + i)) + ")";
            string delete = "DELETE FROM " + table[0] + (keys.Length == 0 ? "" : " WHERE " + string.Join(" AND ", keys.Select(k => k + " = @" + k)));
            using (var db = Open(true))
            {
                if (keys.Length == 0)
                    db.Execute(delete);
                foreach (DataRow row in dataTable.Rows)
                {
                    if (keys.Length > 0)
                        db.Execute(delete, keys.ToDictionary(k => k, k => row[k] == DBNull.Value ? null : row[k]));
                    db.Execute(insert, columns.Select((c, i) => new { c, i }).ToDictionary(x => "p" + x.i, x => row[x.c] == DBNull.Value ? null : row[x.c]));
                }
                db.Commit();
            }
            return Success;
        }

        public string SyncDefaultDataMainServerToLocalServer(TerminalSetupEntity terminalSetupEntity, DataTable dataTable) =>
            new TerminalSetupService(TerminalConnection(terminalSetupEntity, OfflineDatabase)).SyncDefaultDataMainServerToLocalServer(dataTable);

        /// <summary>Records the outcome of a table's download (status "success" makes its time the next download's start).</summary>
        public string UpdatePOSSyncStatus(string status, string errorMessage, DateTime synDateTime, string tableName)
        {
            var row = new { SQTable = tableName, SQStatus = status, SQError = errorMessage, SQDate = synDateTime };
            using (var db = Open(true))
            {
                if (db.Execute("UPDATE tblPOSSyncStatus SET strStatus = @SQStatus, strErrorMessage = @SQError, dteSyncDate = CASE WHEN @SQStatus = 'success' THEN @SQDate ELSE dteSyncDate END WHERE strTableName = @SQTable", row) == 0)
                    db.Execute("INSERT INTO tblPOSSyncStatus (strTableName, strStatus, strErrorMessage, dteSyncDate) VALUES (@SQTable, @SQStatus, @SQError, CASE WHEN @SQStatus = 'success' THEN @SQDate END)", row);
                db.Commit();
            }
            return Success;
        }

        public string UpdatePOSSyncStatus(TerminalSetupEntity terminalSetupEntity, string status, string errorMessage, DateTime synDateTime, string tableName) =>
            new TerminalSetupService(TerminalConnection(terminalSetupEntity, OfflineDatabase)).UpdatePOSSyncStatus(status, errorMessage, synDateTime, tableName);

        /// <summary>The time of the table's last good download; DateTime.MinValue when it has none.</summary>
        public DateTime GetPOSSyncDate(string tableName) => Scalar<DateTime>("SELECT dteSyncDate FROM tblPOSSyncStatus WHERE strTableName = @SQTable", new { SQTable = tableName });

        /// <summary>The next numbers of the sales documents (laybys are numbered with the orders).</summary>
        public NextDocNumbersPosSalesEntity GetNextDocNumbersPosSales() => Single<NextDocNumbersPosSalesEntity>(NextDocNumbersSql);

        internal const string NextDocNumbersSql = "SELECT ISNULL(MAX(lngSONumber), 0) + 1 AS NextOrderNumber, ISNULL(MAX(lngQuoteNumber), 0) + 1 AS NextQuoteNumber, ISNULL(MAX(lngSONumber), 0) + 1 AS NextLBNumber, " +
            "ISNULL(MAX(lngInvNumber), 0) + 1 AS NextInvoiceNumber, ISNULL(MAX(lngCNNumber), 0) + 1 AS NextCNNumber, ISNULL(MAX(lngRCNumber), 0) + 1 AS NextRCNumber FROM tblLastIDs";

        /// <summary>Makes the terminal's database number on from the given next numbers.</summary>
        public string UpdateLastIDs(TerminalSetupEntity terminalSetupEntity, NextDocNumbersPosSalesEntity nextDocNumbersPosSalesEntity)
        {
            var next = nextDocNumbersPosSalesEntity;
            using (var db = new Db(TerminalConnection(terminalSetupEntity, OfflineDatabase), true))
            {
                db.Execute("INSERT INTO tblLastIDs (lngInvNumber, lngSONumber, lngQuoteNumber, lngCNNumber, lngRCNumber) VALUES (@SQInv, @SQSO, @SQQuote, @SQCN, @SQRC)",
                    new { SQInv = next.NextInvoiceNumber - 1, SQSO = Math.Max(next.NextOrderNumber, next.NextLBNumber) - 1, SQQuote = next.NextQuoteNumber - 1, SQCN = next.NextCNNumber - 1, SQRC = next.NextRCNumber - 1 });
                db.Commit();
            }
            return Success;
        }

        /// <summary>Sets the status of the drawers assigned to the terminal.</summary>
        public string UpdatePOSDrsStatusByTerminalId(int terminalId, int status)
        {
            Execute("UPDATE tblPOSDrs SET intStatus = @SQStatus WHERE intOfflineTerminalId = @SQID", new { SQStatus = status, SQID = terminalId });
            return Success;
        }

        private static string[] SyncTable(string tableName) =>
            SyncTables.FirstOrDefault(t => string.Equals(t[0], tableName, StringComparison.OrdinalIgnoreCase)) ?? throw new System.ArgumentException(tableName + " is not a table terminals download.", nameof(tableName));

        /// <summary>The connection to a database on the terminal's server.</summary>
        private static string TerminalConnection(TerminalSetupEntity terminal, string database) =>
            new SqlConnectionStringBuilder { DataSource = terminal.ServerName, InitialCatalog = database, UserID = terminal.UserName ?? "", Password = terminal.Password ?? "" }.ConnectionString;
    }
}
