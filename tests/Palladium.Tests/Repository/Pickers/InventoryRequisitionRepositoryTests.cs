// 012's Workshop InventoryRequisitionDB on its local path, on a CreateDB company database on the
// SQL Server stand-in: stock issued to a process job's work in progress and part of it returned.
using System;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common.Enums;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.Pickers
{
    /// <summary>
    /// The constructor runs before each test, so each test starts with 10 OIL at SHOP and an open
    /// job PJB1 that needs 4.
    /// </summary>
    [Collection("SqlServer")]
    public class InventoryRequisitionRepositoryTests
    {
        /// <summary>
        /// This connection string is used by Value to read balances straight from the tables.
        /// </summary>
        readonly string _cnnString;

        public InventoryRequisitionRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
            // Account 1300 is flagged as the workshop work-in-progress account. OIL reaches the
            // stock account 1200 through account set STOCK, and its 10 units are worth 500, which
            // is 50 a unit. That unit cost drives every balance checked below.
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance, bitLinkCEarnings, bitLinkWorkshopWIP) VALUES " +
                "('1200', 'Stock', 1, 0, 500, 0, 0), ('1300', 'Workshop WIP', 1, 0, 0, 0, 1), ('3900', 'Current earnings', 3, 0, 500, 1, 0);" +
                "INSERT INTO tblAccountSets (strAcctSet, intGLAsset) VALUES ('STOCK', '1200');" +
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strAcctSet, strStockUnit) VALUES ('OIL', 'Oil', 1, 'STOCK', 'L');" +
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decAvail, decValue) VALUES ('OIL', 'SHOP', 10, 10, 500);" +
                "INSERT INTO tblWSProcessDoc (ProcessDocID, DocType, OwnerCode, Technician, Cleared) VALUES ('PJB1', 2, 'ACME', 'Bob', 0);" +
                "INSERT INTO tblWSProcessDocDT (ProcessDocID, [LineNo], PartNumber, PartDesc, Location, Qty, ItemType) VALUES ('PJB1', 1, 'OIL', 'Oil', 'SHOP', 4, 1)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Value returns a single scalar as a decimal. A query with no rows gives 0, because
        /// Convert.ToDecimal turns null into 0.
        /// </summary>
        decimal Value(string sql)
        {
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return Convert.ToDecimal(cmd.ExecuteScalar());
            }
        }

        /// <summary>
        /// Requisition builds one OIL line at SHOP for PJB1. post is the quantity issued to the job
        /// and back is the quantity returned from it.
        /// </summary>
        static RequisitionHelperEntity Requisition(string number, decimal post, decimal back) => new RequisitionHelperEntity
        {
            DocNumber = number, SelectedProcessJobNumber = "PJB1", DocumentDate = new DateTime(2026, 3, 10), CurrentUser = "ANN",
            InventoryRequisitionEntities = new ObservableCollection<WorkshopWIPCompDTEntity> { new WorkshopWIPCompDTEntity { LineNo = 1, PartNumber = "OIL", Location = "SHOP", PostQty = post, ReturnQty = back, ItemType = 1 } },
        };

        [Fact]
        public async Task StockIssuedToAJobGoesToWorkInProgressAndAReturnComesBackAtItsCost()
        {
            var db = new InventoryRequisitionDB();
            Assert.Equal(new[] { "PJB1" }, (await db.GetJobNumbersForRequisition()).Select(j => j.ProcessDocID));
            // Issuing 2 units takes them out of stock and into work in progress.
            var issued = await db.ProcessWIP(Requisition("IR000001", 2, 0));

            Assert.True(issued.JournalID > 0);
            // 10 on hand − 2 issued = 8.
            Assert.Equal(8m, Value("SELECT decOnHand FROM tblInvExt WHERE strPartNumber = 'OIL'"));
            // 2 units × 50 = 100 now sits in work in progress.
            Assert.Equal(100m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1300'"));
            // The job still asks for 4 units, and 2 have now been posted to it.
            Assert.Equal(new[] { ("OIL", 4m, 2m) }, (await db.GetProcessDocDTDataForRequisition("PJB1")).Select(l => (l.PartNumber, l.JobQty, l.PostedQty)));
            Assert.Equal("IR000001", (await db.GetLatestIRnumberByProcessJob("PJB1")).WIPDocID);
            Assert.Equal(issued.JournalID, await db.GetJournalIdFromCodeInvReq("IR000001"));
            // The requisition number sequence is read through CreateQuotationDB. After IR000001 it
            // is expected to be 2.
            Assert.Equal(2, (await new CreateQuotationDB().GetNextDocNumberNumber()).IRNumber);
            Assert.Equal(("Bob", "ACME"), ((await db.GetInvoiceDocIDDetailData("PJB1")).Technician, (await db.GetInvoiceDocIDDetailData("PJB1")).OwnerCode));

            // Returning 1 unit at 50 moves stock from 8 to 9, moves work in progress from 100 to
            // 50, and cuts the posted quantity from 2 to 1.
            await db.ProcessWIP(Requisition("IR000002", 0, 1));
            Assert.Equal(9m, Value("SELECT decOnHand FROM tblInvExt WHERE strPartNumber = 'OIL'"));
            Assert.Equal(50m, Value("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1300'"));
            Assert.Equal(1m, (await db.LoadSelectedProcessJobNumberData("PJB1")).Single().PostedQty);
            Assert.Equal("L", await db.FetchStockUnit("OIL"));
        }

        [Fact]
        public async Task AReturnOfMoreThanTheJobWasIssuedIsRefusedAndNothingMoves()
        {
            var db = new InventoryRequisitionDB();
            // Only 1 unit is issued, so asking to return 2 must throw ArgumentException. On hand
            // then stays at 10 − 1 = 9, and no IR000002 record exists.
            await db.ProcessWIP(Requisition("IR000001", 1, 0));
            await Assert.ThrowsAsync<ArgumentException>(() => db.ProcessWIP(Requisition("IR000002", 0, 2)));
            Assert.Equal(9m, Value("SELECT decOnHand FROM tblInvExt WHERE strPartNumber = 'OIL'"));
            Assert.Null(await db.LoadWSWIP("IR000002"));
        }
    }
}
