// The pick tickets a saved sales order issues at once (SalesViewModel's save path calls
// PickTicketsViewModel.AutoIssue), run without the window through 012 on the stand-in.
using System;
using System.Data.SqlClient;
using Palladium.Tests.Repository;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.Warehouse;
using Xunit;

namespace Palladium.Tests.ViewModels.Warehouse
{
    /// <summary>
    /// Runs in the SqlServer collection, so it shares one database fixture with the other tests
    /// there and xUnit does not run them in parallel with each other.
    /// </summary>
    [Collection("SqlServer")]
    public class PickTicketsViewModelTests
    {
        private readonly string _connection;

        public PickTicketsViewModelTests(SqlServerFixture server)
        {
            _connection = RepositoryDatabase.Open(server);
            // Seeds three open orders: SO-1 with two lines, SO-2 also for C1, and SO-3 for a
            // customer on credit hold with no delivery method. SO-2 and SO-3 are other orders that
            // AutoIssue must leave without tickets.
            Value("INSERT INTO tblCustomers (strCustName, strCustDesc, bitCreditHold) VALUES ('C1', 'Customer One', 0), ('C2', 'Customer Two', 1);" +
                "INSERT INTO tblOrderDoc (strOrdDocID, strCustName, dteJournalDate, dteRequired, strReference, decTotal, strUserName, intDocType, bitCleared, intDept, strDelMethodCode) VALUES " +
                "('SO-1', 'C1', '2026-05-04', '2026-05-10', 'R1', 100, 'Admin', 1, 0, 0, 'COURIER'), ('SO-2', 'C1', '2026-05-04', '2026-05-10', 'R2', 50, 'Admin', 1, 0, 0, 'COURIER'), ('SO-3', 'C2', '2026-05-04', '2026-05-10', 'R3', 50, 'Admin', 1, 0, 0, '');" +
                "INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, decQtyRemaining, strUnit, intType, bitDelCost, bitDiscountTax) VALUES " +
                "('SO-1', 1, 'P1', 'MAIN', 'Part one', 10, 10, 'Each', 1, 0, 0), ('SO-1', 2, 'P2', 'BACK', 'Part two', 3, 3, 'Each', 1, 0, 0), ('SO-2', 1, 'P1', 'MAIN', 'Part one', 5, 5, 'Each', 1, 0, 0), ('SO-3', 1, 'P1', 'MAIN', 'Part one', 5, 5, 'Each', 1, 0, 0)");
            // The expected ticket number TK-7-000000001 contains this 7, so the assertion relies
            // on this value.
            CommonProperties.PL_oCurrentUser.TKNumber = "7";
        }

        /// <summary>
        /// Opens a new connection for each call and returns the first column of the first row, or
        /// null when the statements return no rows, as the seed inserts do.
        /// </summary>
        private object Value(string sql)
        {
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }

        [Fact]
        public void AutoIssueIssuesTheSavedOrderOnly()
        {
            new PickTicketsViewModel().AutoIssue("SO-1");

            Assert.Equal("TK-7-000000001", Value("SELECT strPkTkDocID FROM tblPickTickets WHERE strOrdDocID = 'SO-1'"));
            // The two detail rows match the two lines seeded for SO-1.
            Assert.Equal(2, Convert.ToInt32(Value("SELECT COUNT(*) FROM tblPickTicketsDT WHERE strPkTkDocID = 'TK-7-000000001'")));
            Assert.Equal(0, Convert.ToInt32(Value("SELECT COUNT(*) FROM tblPickTickets WHERE strOrdDocID <> 'SO-1'")));
        }
    }
}
