using System.Data.SqlClient;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.BusinessService
{
    /// <summary>
    /// Holds the company connection the services work on. The main program sets
    /// mSysVariables.PL_CurrentConnectionString when it opens a company and then calls
    /// SetConnectionString.
    /// </summary>
    public class ManageConnectionString
    {
        private static string _connectionString = string.Empty;

        public void SetConnectionString()
        {
            _connectionString = mSysVariables.PL_CurrentConnectionString;
        }

        /// <summary>
        /// The company connection string; a database name, when given, opens that database on the
        /// same server instead.
        /// </summary>
        public string GetConnection(string databaseName)
        {
            string connection = string.IsNullOrEmpty(_connectionString) ? mSysVariables.PL_CurrentConnectionString : _connectionString;
            if (string.IsNullOrEmpty(databaseName))
                return connection;
            return new SqlConnectionStringBuilder(connection) { InitialCatalog = databaseName }.ConnectionString;
        }
    }
}
