// 012's SerialNumbersPickerDB on its local path, on a CreateDB company database on the SQL Server
// stand-in: the serials and lots in stock at a location, and the checks a typed number goes through.
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.Pickers
{
    /// <summary>
    /// The constructor runs before each test and seeds one serial-tracked item (PHONE, type SN) and
    /// one lot-tracked item (PAINT, type LOT) at SHOP, with bins, stock and a purchase order lot.
    /// </summary>
    [Collection("SqlServer")]
    public class SerialNumbersPickerRepositoryTests
    {
        public SerialNumbersPickerRepositoryTests(SqlServerFixture server)
        {
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand(
                "INSERT INTO tblInvSerialTypes (strInvSerialType, intType, bitMethod, bitBCFormat, strBCFlag) VALUES ('SN', 0, 1, 1, 'S'), ('LOT', 1, 0, 0, '');" +
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strInvSerialType) VALUES ('PHONE', 'Phone', 1, 'SN'), ('PAINT', 'Paint', 1, 'LOT');" +
                "INSERT INTO tblInvLocBin (strLocName, strBinCode) VALUES ('SHOP', 'A1'), ('SHOP', 'B1');" +
                "INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decAvail, bitAllowed) VALUES ('PAINT', 'SHOP', 2, 7, 1);" +
                "INSERT INTO tblInvSerialExt (strPartNumber, strSerialNumber, strLocName, decQty, intStatus, strDocID, lngBinId) VALUES " +
                "('PHONE', 'SN-1', 'SHOP', 1, 1, 'GRV1', 1), ('PHONE', 'SN-2', 'SHOP', 1, 1, 'GRV1', 2), ('PHONE', 'SN-3', 'SHOP', 0, 2, 'INV9', 1), ('PHONE', 'SN-4', 'YARD', 1, 1, 'GRV2', 0);" +
                "INSERT INTO tblInvLotExt (strPartNumber, strLotNumber, strLocName, decQty, lngBinId) VALUES ('PAINT', 'L100', 'SHOP', 5, 2), ('PAINT', 'L100', 'SHOP', 2, 1), ('PAINT', 'L200', 'SHOP', 0, 2);" +
                "INSERT INTO tblOrderDocPDT (strOrdPDocID, intLineNo, strPartNumber) VALUES ('PO1', 1, 'PAINT');" +
                "INSERT INTO tblOrderDocPDTSerial (strOrdPDocID, intLineNo, intSerialLotType, strSerialNumber) VALUES ('PO1', 1, 1, 'L100')", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task PickerListsTheNumbersInStockAtTheLocationAndChecksATypedOne()
        {
            var db = new SerialNumbersPickerDB();
            var serials = await db.GetInventorySerialLotExtData(new SerialNumbersSetEntity { InventoryType = 0, PartNumber = "PHONE", Location = "SHOP", SearchText = "%%" });
            // Only numbers with quantity at SHOP are listed, each with its bin ID and bin code.
            // SN-3 has 0 and SN-4 is elsewhere.
            Assert.Equal(new[] { ("SN-1", 1L, "A1"), ("SN-2", 2L, "B1") }, serials.Select(s => (s.SerialLotNumber, s.BinID, s.Bin)));
            // BinIds "2" limits the list to bin B1, which holds only SN-2.
            Assert.Equal(new[] { "SN-2" }, (await db.GetInventorySerialLotExtData(new SerialNumbersSetEntity { PartNumber = "PHONE", Location = "SHOP", SearchText = "%%", BinIds = "2" })).Select(s => s.SerialLotNumber));
            // "%L1%" matches L100. Only its bin 2 quantity of 5 counts, not the 2 in bin 1.
            Assert.Equal(new[] { ("L100", 5m) }, (await db.GetInventorySerialLotExtData(new SerialNumbersSetEntity { InventoryType = 1, PartNumber = "PAINT", Location = "SHOP", SearchText = "%L1%", BinIds = "2" })).Select(s => (s.SerialLotNumber, s.Quantity)));

            // The lookup still finds the sold SN-3, though its quantity is 0, and returns its
            // document and status.
            var sold = await db.GetSerialNumbersAlreadyExists(new SetSerialNumbersAlreadyExistsEntity { PartNumber = "PHONE", SerialNumber = "SN-3", Location = "SHOP" }, 1);
            Assert.Equal(("INV9", 2), (sold.DocNumber, sold.Status));
            var allow = await db.SerialNumberAllow(new SetSerialNumbersAlreadyExistsEntity { PartNumber = "PHONE", SerialNumber = "SN-1" }, 1);
            // The test expects DocNumberExt to be "GR", the first two characters of GRV1.
            Assert.Equal(("GRV1", "GR", 1, 1), (allow.DocNumber, allow.DocNumberExt, allow.Status, allow.SerialNumberCount));

            // Bin 0 sums both bins of L100 (5 + 2 = 7), while bin 2 alone gives 5.
            Assert.Equal(7m, await db.GetQuantityFromInvLotExt("PAINT", "SHOP", "L100", 0));
            Assert.Equal(5m, await db.GetQuantityFromInvLotExt("PAINT", "SHOP", "L100", 2));
            Assert.Equal("B1", (await db.GetBinLocationData("PAINT", "SHOP", "B1", "")).BinCode);
            // The available quantity 7 comes from the tblInvExtBin row for bin 2.
            Assert.Equal(7m, (await db.GetBinLocationData("PAINT", "SHOP", "B1", "")).Avail);
            Assert.True((await db.GetInventoryLotType("SN")).IsBCFormat);
            Assert.Equal(1, (await db.GetInventorySerialType("LOT")).Type);
        }

        [Fact]
        public async Task NumbersTheCallersRejectComeBackEmpty()
        {
            var db = new SerialNumbersPickerDB();
            // A transfer out of a serial held at another location finds no record (the picker then says it is not in the bin).
            Assert.Null(await db.GetSerialNumbersAlreadyExists(new SetSerialNumbersAlreadyExistsEntity { PartNumber = "PHONE", SerialNumber = "SN-4", Location = "SHOP", IsInvTransferOut = true }, 0));
            // A serial number that has never been recorded gives null.
            Assert.Null(await db.SerialNumberAllow(new SetSerialNumbersAlreadyExistsEntity { PartNumber = "PHONE", SerialNumber = "NEW-1" }, 0));
            // An unknown lot gives an empty string, not null.
            Assert.Equal("", await db.GetInventoryLotExtForLotNumberAllow(new SetLotNumberAllowEntity { PartNumber = "PAINT", LotNumber = "L999" }));
            Assert.Equal(1, await db.GetLotNumberCount("PO1"));
            // L200 is not on PO1 and gives 0. L100 is recorded on PO1 and gives 1.
            Assert.Equal(0, await db.LotNumberAllow(new SetLotNumberAllowEntity { PONumber = "PO1", PartNumber = "PAINT", LotNumber = "L200" }));
            Assert.Equal(1, await db.LotNumberAllow(new SetLotNumberAllowEntity { PONumber = "PO1", PartNumber = "PAINT", LotNumber = "L100" }));
            // The same bin lookup that found B1 with "" as the last argument gives null with "1".
            Assert.Null(await db.GetBinLocationData("PAINT", "SHOP", "B1", "1"));
            // On this database the test expects no lot over/under result.
            Assert.Null(await db.GetLotOverUnder());
        }
    }
}
