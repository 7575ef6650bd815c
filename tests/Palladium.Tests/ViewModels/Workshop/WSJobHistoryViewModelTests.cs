// The service history report without its window: the jobs of the period are loaded through 012's
// WSJobHistoryDB on the stand-in and handed to the summary report's data set.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Tests.Repository;
using Palladium.ViewModels;
using Xunit;

namespace Palladium.Tests.ViewModels.Workshop
{
    [Collection("SqlServer")]
    public class WSJobHistoryViewModelTests
    {
        readonly string _cnnString;

        public WSJobHistoryViewModelTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task SummaryReportHoldsTheJobsOfThePeriod()
        {
            // Seeds two jobs for C1: JB1 on 2 March falls inside the period set below, and JB2 on
            // 1 May falls outside it.
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand("INSERT INTO tblCustomers (strCustName, strCustDesc) VALUES ('C1', 'First');" +
                "INSERT INTO tblWSProcessDoc (ProcessDocID, JournalDate, CustomerCode, Total, ReferenceNumber) VALUES ('JB1', '2026-03-02', 'C1', 115, 'R1'), ('JB2', '2026-05-01', 'C1', 50, 'R2')", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            var vm = new WSJobHistoryViewModel();
            bool opened = false;
            vm.EventOpenActiveReportViewer += () => opened = true;
            vm.StartDate = new DateTime(2026, 3, 1);
            // The period is 1 to 31 March, so only JB1 should reach the report.
            vm.FinishDate = new DateTime(2026, 3, 31);
            vm.IsCheckedSummary = true;
            vm.OKClickCommand.Execute(null);
            // Checks for the viewer event every 50 ms, up to 100 times (about five seconds),
            // before asserting that it fired.
            for (int i = 0; i < 100 && !opened; i++)
                await Task.Delay(50);

            Assert.True(opened);
            var rows = vm.ARJobHistoryReport.dsJobHistory1.Tables[0].Rows.Cast<System.Data.DataRow>().ToList();
            Assert.Equal(new[] { "JB1" }, rows.Select(r => (string)r["JobNumber"]));
            // The Customer column joins the code and the description with a space: C1 and First
            // give "C1 First".
            Assert.Equal("C1 First", rows[0]["Customer"]);
            // Convert.ToDecimal accepts whatever numeric type the Total column holds, and the
            // value is compared with JB1's seeded 115.
            Assert.Equal(115m, Convert.ToDecimal(rows[0]["Total"]));
        }
    }
}
