// The inventory picker (WinPickerControl) showing the items that RennoLia's picker query reads, the
// way the program's item picker joins them, on the SQL Server stand-in.
using System.Collections.Generic;
using System.Data.SqlClient;
using Palladium.Controls;
using Palladium.Tests.Schema;
using RennoLia;
using Xunit;

namespace Palladium.Tests.Controls
{
    /// <summary>
    /// The "SqlServer" collection gives this class the shared SqlServerFixture, and xUnit runs the
    /// tests of one collection one at a time. The static connection string set in the constructor
    /// relies on that.
    /// </summary>
    [Collection("SqlServer")]
    public class PickerTests
    {
        public PickerTests(SqlServerFixture server)
        {
            // This runs before every test, because xUnit builds a new instance for each test
            // method. The static CnnString is assigned here, before anything in the test reads it.
            staticSettings.CnnString = CompanyDatabase.Create(server, "CreateDB");
        }

        [Fact]
        public void InventoryPickerShowsTheItemsUnderTheUserFieldNames()
        {
            using (var cn = new SqlConnection(staticSettings.CnnString))
            {
                cn.Open();
                // Names the strinv1 user field Colour. The test later expects that name as the
                // caption of the picker's strField1 column.
                new SqlCommand("INSERT INTO tblOptFields (strinv1) VALUES ('Colour')", cn).ExecuteNonQuery();
                var today = System.DateTime.Today;
                var db = new tblInv();
                foreach (string n in new[] { "A1", "A2" })
                    db.InserttblInv(new tblInv { strPartNumber = n, strDesc = "Item " + n, intType = "1", strField1 = "Red", intExpAcct = "5000", dteDateLastSale = today, dteLastPurchase = today, dteLastUpdated = today });
                // Both inserted items have type "1", so the query is expected to return A1 and A2.
                // Those are the two rows the picker is then bound to.
                List<tblInv> items = db.GettblInvByType(new tblInv { intType = "1" }, "2026-01-01", "<<All Locations>>", 0);

                // This is set before the picker is constructed, so it is already in place when the
                // control loads and binds.
                InteropHelper.blCache = true;
                using (var picker = new WinPickerControl())
                {
                    picker.CustomLoadControl(new tblInv(), "");
                    picker.CustomBindControl(items, "R", "", "", 0, cn, 0, 1, 23);

                    // RowCount must be 2, one row for each inserted item. The second row (index 1)
                    // must be A2.
                    Assert.Equal(2, picker.thisView.RowCount);
                    Assert.Equal("A2", picker.thisView.GetRowCellValue(1, "strPartNumber"));
                    Assert.Equal("Colour", picker.thisView.Columns["strField1"].Caption);
                }
            }
        }
    }
}
