// TEMPORARY (helper's own check, removed before the report): runs the procedures listed in /tmp/w/smoke.txt.
using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Text;
using Xunit;

namespace Palladium.Tests.Schema
{
    [Collection("SqlServer")]
    public class SmokeTmp
    {
        readonly string _cnn;
        public SmokeTmp(SqlServerFixture server) { _cnn = CompanyDatabase.Create(server, "CreateDB", "InstallCompany"); }

        [Fact]
        public void Smoke()
        {
            var sb = new StringBuilder();
            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                foreach (string line in File.ReadAllLines("/tmp/w/smoke.txt"))
                {
                    if (line.Trim().Length == 0) continue;
                    try { using (var cmd = new SqlCommand(line, cn)) { var da = new SqlDataAdapter(cmd); var ds = new DataSet(); da.Fill(ds); } }
                    catch (Exception ex) { sb.AppendLine(line + " => " + ex.Message.Split('\n')[0]); }
                }
            }
            File.WriteAllText("/tmp/w/smoke.out", sb.ToString());
        }
    }
}
