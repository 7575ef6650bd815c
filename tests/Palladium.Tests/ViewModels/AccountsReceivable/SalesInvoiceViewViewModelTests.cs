// The sales invoice view, as the sales screen opens it for an earlier revision of a document, reads
// the revision's header with module -1 (whatever its document type) and its lines for the
// invoice module, through 012's CommonAccessDB (the view model itself builds WPF payment controls
// and cannot be made under Mono).
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository;
using Palladium.Tests.Repository;
using Xunit;

namespace Palladium.Tests.ViewModels.AccountsReceivable
{
    [Collection("SqlServer")]
    public class SalesInvoiceViewViewModelTests
    {
        private readonly string _connection;

        public SalesInvoiceViewViewModelTests(SqlServerFixture server)
        {
            _connection = RepositoryDatabase.Open(server);
        }

        private void Execute(string sql)
        {
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task RevisionOfAnInvoiceIsFoundWithItsLines()
        {
            Execute("INSERT INTO tblInvoiceDocREV (strInvDocID, intRevisionNumber, intModule, lngEntID, strCustName, strSoldTo, strShipTo, dteJournalDate) VALUES ('IN-00000007', 1, 1, 69, 'C1', 'Old', 'Old', '2026-02-01')");
            Execute("INSERT INTO tblInvoiceDocREV (strInvDocID, intRevisionNumber, intModule, lngEntID, strCustName, strSoldTo, strShipTo, dteJournalDate) VALUES ('IN-00000007', 2, 1, 70, 'C1', 'C1 Traders', 'Dock 4', '2026-03-01')");
            Execute("INSERT INTO tblInvoiceDocREVDT (strInvDocID, lngEntID, intLineNo, strPartNumber, decQty) VALUES ('IN-00000007', 69, 1, 'BOLT', 9), ('IN-00000007', 70, 1, 'WIDGET', 3), ('IN-00000007', 70, 2, 'NUT', 5)");
            var db = new CommonAccessDB();

            var header = (await db.GetInvoiceDocREV("IN-00000007", -1, 2)).Single();
            Assert.Equal(("C1", "C1 Traders", "Dock 4", new DateTime(2026, 3, 1)), (header.CustName, header.SoldTo, header.ShipTo, header.JournalDate));
            Assert.Equal(new[] { ("WIDGET", 3m), ("NUT", 5m) }, (await db.GetInvoiceDocREVDTSales("IN-00000007", 1, 2)).Select(s => (s.Number, s.Qty)));
        }
    }
}
