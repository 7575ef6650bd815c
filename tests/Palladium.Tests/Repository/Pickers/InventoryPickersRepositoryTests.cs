// 012's inventory document picker, copy-lines search, upsell items, inventory browser and workshop
// resource usage report on their local paths, on a CreateDB company database on the SQL Server
// stand-in.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common.Enums;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.Pickers
{
    /// <summary>
    /// The constructor runs before each test and seeds one shared data set. The document pickers,
    /// copy search, upsell list, browser and usage report all read from it.
    /// </summary>
    [Collection("SqlServer")]
    public class InventoryPickersRepositoryTests
    {
        /// <summary>
        /// Day is the end of every search window. The seeded rows are dated relative to it: the day
        /// before, Day itself, or well before the windows.
        /// </summary>
        static readonly DateTime Day = new DateTime(2026, 3, 10);

        /// <summary>
        /// IS1 is open and dated the day before Day, IS2 is cleared and dated Day, and IS3 is too
        /// old for any window. SO1 and QU1 belong to C1 and SO2 to C2. INV1 sells 2 KETTLE at 200
        /// excluding tax, with cost 150. KETTLE holds 8 units worth 400 at SHOP and 1 unit worth 50
        /// at VAN, and VAN has a security row for one user. Tracking has an earlier receipt of 10
        /// worth 500 and a sale of 2 worth 100 on Day.
        /// </summary>
        public InventoryPickersRepositoryTests(SqlServerFixture server)
        {
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand(
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strCategory) VALUES ('KETTLE', 'Kettle', 1, 'HOME'), ('PLUG', 'Plug', 1, 'PARTS'), ('FUSE', 'Fuse', 1, 'PARTS');" +
                "INSERT INTO tblInvUpsell (strPartNumber, strPartItemNumber, intQtyToUse, bitUseProportionateQty) VALUES ('KETTLE', 'PLUG', 1, 0), ('KETTLE', 'FUSE', 2, 1);" +
                "INSERT INTO tblInvIssReqDoc (strInvIssReqDocID, dteJournalDate, decTotal, bitCleared, lngJourID) VALUES ('IS1', '2026-03-09', 10, 0, 5), ('IS2', '2026-03-10', 20, 1, 6), ('IS3', '2026-01-01', 30, 0, 7);" +
                "INSERT INTO tblCustomers (strCustName, strCustDesc) VALUES ('C1', 'Cash Customer'), ('C2', 'Other');" +
                "INSERT INTO tblOrderDoc (strOrdDocID, strCustName, dteJournalDate, intDocType, bitCleared) VALUES ('SO1', 'C1', '2026-03-10', 1, 0), ('SO2', 'C2', '2026-03-10', 1, 0), ('QU1', 'C1', '2026-03-10', 2, 0);" +
                "INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, strPartNumber, strPartDesc, decQty, decLineTotInc, strLocation) VALUES ('SO1', 1, 'KETTLE', 'Kettle', 2, 230, 'SHOP'), ('SO2', 1, 'PLUG', 'Plug', 1, 5, 'SHOP'), ('QU1', 1, 'FUSE', 'Fuse', 3, 6, 'SHOP');" +
                "INSERT INTO tblInvoiceDoc (strInvDocID, strCustName, dteJournalDate) VALUES ('INV1', 'C1', '2026-03-10');" +
                "INSERT INTO tblInvoiceDocDT (strInvDocID, intLineNo, strPartNumber, decQty, decLineTotExc, decLineTotInc, decCOGS) VALUES ('INV1', 1, 'KETTLE', 2, 200, 230, 150);" +
                "INSERT INTO tblInvLoc (strLocName, intType) VALUES ('SHOP', 0), ('VAN', 1);" +
                "INSERT INTO tblInvLocSec (strLocName, strUserName) VALUES ('VAN', 'BOB');" +
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decValue) VALUES ('KETTLE', 'SHOP', 8, 400), ('KETTLE', 'VAN', 1, 50);" +
                "INSERT INTO tblInvTracking (lngInvTrackID, dteJournalDate, intModule, strSource, lngJourID) VALUES (1, '2026-02-01', 3, 'GRV1', 1), (2, '2026-03-10', 2, 'INV1', 2);" +
                "INSERT INTO tblInvTrackingDT (lngInvTrackID, strPartNumber, strLocName, decQtyIn, decQtyOut, decValueIn, decValueOut) VALUES (1, 'KETTLE', 'SHOP', 10, 0, 500, 0), (2, 'KETTLE', 'SHOP', 0, 2, 0, 100)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task DocumentPickersListWhatTheirScreensOffer()
        {
            var issues = new InvDocPickerDB();
            // The five-day window drops IS3. With the last flag false only IS1 comes back. With it
            // true, the cleared IS2 is added, and the "Date" sort puts IS2, dated Day, before IS1.
            Assert.Equal(new[] { "IS1" }, (await issues.GetInvDocPickerData(Day.AddDays(-5), Day, (int)DocTypeToFind.Issue, "Document", false, false)).Select(d => d.DocumentNumber));
            Assert.Equal(new[] { "IS2", "IS1" }, (await issues.GetInvDocPickerData(Day.AddDays(-5), Day, (int)DocTypeToFind.Issue, "Date", false, true)).Select(d => d.DocumentNumber));

            // C1's lines on Day come back in this order: invoice, then sales order, then quote.
            // SO2 belongs to C2 and is left out.
            var copy = await new PurchasesCopySODB().GetPurchasesCopySOSearch(new PurchasesCopySOSearchSetEntity { ViewType = (int)TranType.SB, BookmarkType1 = 1, BookmarkType2 = 2, BookmarkType3 = 3, Name = "C1", StartDate = Day, EndDate = Day });
            Assert.Equal(new[] { ("KETTLE", 2m, "INV1"), ("KETTLE", 2m, "SO1"), ("FUSE", 3m, "QU1") }, copy.Select(l => (l.PartNumber, l.Qty, l.InvOrdDocID)));

            // Descriptions come from tblInv, since the upsell rows carry none. The quantities are
            // the intQtyToUse values, and the expected order puts FUSE before PLUG.
            Assert.Equal(new[] { ("FUSE", "Fuse", 2m), ("PLUG", "Plug", 1m) }, (await new InvUpsellItemsDB().GetInventoryUpsellData("KETTLE")).Select(u => (u.PartItemNumber, u.Description, u.QtyToUse)));
        }

        [Fact]
        public async Task InventoryBrowserAndResourceUsageShowTheItemsStockAndMovements()
        {
            var browser = new BrowserInvDB();
            // For a user with no security row, both locations come back with a null user name.
            // SHOP has type and access 0, and VAN has type and access 1.
            var locations = (await browser.GetLocationDataForBrowserInv("KETTLE", "ANN")).ToList();
            Assert.Equal(new[] { (0, 0, (string)null, 400m), (1, 1, (string)null, 50m) }, locations.Select(l => (l.LocationType, l.Access, l.UserName, l.Value)));
            // For the user named in VAN's security row, the VAN row, listed last, carries that
            // user's name.
            Assert.Equal("BOB", (await browser.GetLocationDataForBrowserInv("KETTLE", "BOB")).Last().UserName);
            // The expected 2500 comes from INV1's single line: 200 excluding tax, with cost 150.
            Assert.Equal(2500m, (await browser.GetSalesInfoForBrowserInv("KETTLE", "")).Single().MarginPer);
            Assert.Equal(2500m, (await browser.GetProfitInfoForBrowserInv("KETTLE")).Single().GrossProfitPercentage);
            Assert.Single(await browser.GetSalesOrderInfoForBrowserInv("KETTLE", "C1"));
            // Movements come newest first, so the sale INV1 on Day precedes the earlier receipt
            // GRV1.
            Assert.Equal(new[] { "INV1", "GRV1" }, (await browser.GetTransactionInfoForBrowserInv("KETTLE")).Select(t => t.Document));
            // Only the receipt of 10 appears as an age row, on its own journal date.
            Assert.Equal(new[] { (new DateTime(2026, 2, 1), 10m) }, (await browser.GetStockAgeInfoForBrowserInv("KETTLE", "ANN", Day)).Select(a => (a.JournalDate, a.SumQty)));
            // On hand is summed over locations: 8 at SHOP plus 1 at VAN gives 9. Each property
            // read calls the repository again.
            Assert.Equal(("Kettle", 9m), ((await browser.GetInfoDataForBrowserInv("KETTLE")).Desc, (await browser.GetInfoDataForBrowserInv("KETTLE")).SumOnHand));

            // Within the PARTS and HOME categories at SHOP, only KETTLE has movements, and Single
            // asserts exactly one row. The opening quantity of 10 is the receipt dated before the
            // window. In the window, 2 go out worth 100, so 10 − 2 = 8 remain.
            var usage = (await new WSResourceUsageReportDB().GetResourceUsageReportData("PARTS,HOME", "SHOP", false, FilterItemsEnum.Category, Day.AddDays(-1), Day, false, "")).Single();
            Assert.Equal(("KETTLE", 10m, 0m, 2m, 100m, 8m), (usage.Code, usage.OpenQty, usage.QtyIn, usage.QtyOut, usage.ValueOut, usage.Qty));
            // The only movement on Day, nothing in and 2 out, gives one detail row of −2.
            Assert.Equal(new[] { -2m }, (await new WSResourceUsageReportDB().GetResourceUsageDetailTrackingReportData("KETTLE", "SHOP", Day, Day)).Select(t => t.Expr1));
        }
    }
}
