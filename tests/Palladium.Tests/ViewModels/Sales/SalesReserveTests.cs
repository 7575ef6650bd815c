// The WPF sales reserve (SalesReserveViewModel's Reserve through 012's SalesReserveDB) on the
// stand-in: it takes the next free invoice number, keeps it reserved with tblLastIDs moved on, and
// the reserve-use list (SalesReserveUseViewModel) offers it, as 001's frmSalesReserve does.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Tests.Repository;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using Xunit;

namespace Palladium.Tests.ViewModels.Sales
{
    [Collection("SqlServer")]
    public class SalesReserveTests
    {
        private readonly string _connection;

        public SalesReserveTests(SqlServerFixture server)
        {
            _connection = RepositoryDatabase.Open(server);
            CommonProperties.PL_oCurrentUser.InvNumber = string.Empty;
        }

        private object Value(string sql)
        {
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }

        private static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }

        [Fact]
        public async Task ReservedInvoiceIsTheNextFreeNumberAndOfferedForUse()
        {
            Value("INSERT INTO tblLastIDs (lngInvNumber, lngCNNumber) VALUES (41, 5)");
            var reserve = new SalesReserveViewModel { NotesText = "Held for the show", IsCheckedInvoice = true };

            // A second click while the first reservation is saving reserves nothing more.
            reserve.ReserveClickCommand.Execute(null);
            reserve.ReserveClickCommand.Execute(null);
            await Until(() => !reserve.IsEnabledReserveButton);

            Assert.Equal("IN-000000042", reserve.DocumentNumberText);
            Assert.Equal(42L, Convert.ToInt64(Value("SELECT lngInvNumber FROM tblLastIDs")));
            Assert.Equal(5L, Convert.ToInt64(Value("SELECT lngCNNumber FROM tblLastIDs")));

            var use = new SalesReserveUseViewModel();
            await Until(() => use.ReservedInvoiceEntities.Count > 0);
            Assert.Equal("Held for the show", use.ReservedInvoiceEntities.Single(d => d.InvDocID == "IN-000000042").Notes);
        }
    }
}
