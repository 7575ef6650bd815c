// Creates a company database on the SQL Server stand-in the way the program does (CASSBAS runs the
// embedded CreateDB / InstallCompany scripts batch by batch, a batch ending at a line holding GO).
using System;
using System.Data.SqlClient;
using System.IO;
using System.Text.RegularExpressions;

namespace Palladium.Tests.Schema
{
    static class CompanyDatabase
    {
        /// <summary>
        /// Runs each script in the order given on one open connection, so later batches and scripts
        /// see the objects earlier ones made. For example "CREATE TABLE T (A int)\nGO\nCREATE VIEW
        /// V AS SELECT A FROM T\ngo\n" gives two batches plus a blank tail that is skipped.
        /// </summary>
        public static string Create(SqlServerFixture server, params string[] scripts)
        {
            string cnnString = server.CreateDatabase();
            using (var cn = new SqlConnection(cnnString))
            {
                cn.Open();
                foreach (string script in scripts)
                {
                    // Multiline makes ^ and $ match at each line, so only a line holding GO alone,
                    // in any case, splits; the GO line itself is dropped and never sent.
                    foreach (string batch in Regex.Split(File.ReadAllText(ScriptPath(script)), @"^\s*GO\s*$", RegexOptions.Multiline | RegexOptions.IgnoreCase))
                    {
                        if (batch.Trim().Length == 0) continue;
                        using (var cmd = new SqlCommand(batch, cn))
                        {
                            // A failing batch is rethrown with the script name, the server
                            // message, the first line of the batch and server.Log, keeping the
                            // SqlException as the inner exception.
                            try { cmd.ExecuteNonQuery(); }
                            catch (SqlException ex) { throw new InvalidOperationException(script + ": " + ex.Message + "\n" + batch.Trim().Split('\n')[0] + "\n" + server.Log, ex); }
                        }
                    }
                }
            }
            return cnnString;
        }

        static string ScriptPath(string script)
        {
            // Walks up from the base directory through each parent until the script exists under
            // the fixed PalladiumCASSBAS path, failing with FileNotFoundException once the root is
            // passed.
            for (var dir = new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory); dir != null; dir = dir.Parent)
            {
                string path = Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", script + ".sql");
                if (File.Exists(path)) return path;
            }
            throw new FileNotFoundException(script + ".sql");
        }
    }
}
