// 012's Workshop CreateQuotationDB on its local path, on a CreateDB company database on the SQL
// Server stand-in: a quotation saved and read back with its lines and revisions, a process job
// invoiced in part, and the documents that may not be removed.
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
    /// A new instance is created for each test, so the constructor's seeding runs once per test.
    /// Each test therefore starts from the same accounts, customer and stock.
    /// </summary>
    [Collection("SqlServer")]
    public class CreateQuotationRepositoryTests
    {
        /// <summary>
        /// One fixed date is used as both document date and journal date. The report ranges in the
        /// last test use it too, so every document falls inside them.
        /// </summary>
        static readonly DateTime Day = new DateTime(2026, 3, 10);
        readonly string _cnnString;

        public CreateQuotationRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
            // Accounts are flagged as the receivables account (bitLinkAR) and the current earnings
            // account (bitLinkCEarnings). OIL points its revenue, asset and cost accounts at them.
            // SHOP holds 10 units valued at 500, which is 50 a unit, the same as the StandardCost
            // that Document puts on each line.
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance, bitLinkAR, bitLinkCEarnings) VALUES " +
                "('1100', 'Debtors', 1, 0, 0, 1, 0), ('1200', 'Stock', 1, 0, 500, 0, 0), ('4000', 'Sales', 4, 0, 0, 0, 0), ('5000', 'Cost of sales', 5, 0, 0, 0, 0), ('3900', 'Current earnings', 3, 0, 500, 0, 1);" +
                "INSERT INTO tblCustomers (strCustName, strCustDesc) VALUES ('C1', 'Cash Customer');" +
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, intGLRevenue, intGLAsset, intGLExpCOGS) VALUES ('OIL', 'Oil', 1, '4000', '1200', '5000');" +
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decAvail, decValue) VALUES ('OIL', 'SHOP', 10, 10, 500)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Document builds one OIL line at 20 a unit, with subtotal and total of 20 × qty. For
        /// example, qty 2 gives 40, the Total the first test reads back. Every document uses
        /// customer C1 and serviceable item SI1, which is why the lookups by SI1 find them.
        /// </summary>
        static WorkshopHelperEntity Document(string number, WSTransactionType type, decimal qty, string notes = null) => new WorkshopHelperEntity
        {
            UserName = "ANN", IsOnAccount = true,
            ProcessDocEntity = new ProcessDocEntity { ProcessDocID = number, DocType = (int)type, CustomerCode = "C1", ServiceableItemCode = "SI1", DocumentDate = Day, JournalDate = Day, Notes = notes, SubTotal = 20m * qty, Total = 20m * qty },
            ProcessDocDTEntity = new ObservableCollection<ProcessDocDTEntity> { new ProcessDocDTEntity { LineNo = 1, PartNumber = "OIL", PartDesc = "Oil", Qty = qty, PriceEaInc = 20m, LineTotInc = 20m * qty, Location = "SHOP", StandardCost = 50m, ItemType = 1 } },
        };

        [Fact]
        public async Task QuotationIsSavedAndReadBackWithItsLinesAndItsFormerVersionKept()
        {
            var db = new CreateQuotationDB();
            // After WQ000007 is recorded, the test expects the next quotation number to be 8.
            await db.RecordQuotation(Document("WQ000007", WSTransactionType.Quote, 2, "first"));
            Assert.Equal(8, (await db.GetNextDocNumberNumber()).WQNumber);
            // GetQuotationFromCode is called three times here, and each call reads the document
            // again.
            Assert.Equal(("C1", "Cash Customer", 40m), ((await db.GetQuotationFromCode("WQ000007")).CustomerCode, (await db.GetQuotationFromCode("WQ000007")).CustomerDetails, (await db.GetQuotationFromCode("WQ000007")).Total));
            Assert.Equal(new[] { ("OIL", 2m) }, (await db.GetProcessDocDTData("WQ000007", 0, 0, false, "SHOP")).Select(l => (l.PartNumber, l.Qty)));
            Assert.True(await db.GetQuotationFromServicableItem("SI1"));

            // Recording the same number again makes a revision. The test expects revision "1" to
            // be current and "0" to be the only former one. Revision 0 keeps the notes "first" and
            // qty 2, while the live lines now hold qty 3.
            await db.RecordQuotation(Document("WQ000007", WSTransactionType.Quote, 3, "second"));
            Assert.Equal("1", await db.GetRevisionNumberWorkshop("WQ000007", (int)WSTransactionType.Quote));
            Assert.Equal(new[] { "0" }, await db.GetWorkshopDocRevisionNumber("WQ000007", (int)WSTransactionType.Quote));
            Assert.Equal("first", (await db.GetQuotationFromCodeRevNo("WQ000007", 0)).Notes);
            Assert.Equal(new[] { 2m }, (await db.GetProcessDocREVDTData("WQ000007", 0, 0, 0, false)).Select(l => l.Qty));
            Assert.Equal(new[] { 3m }, (await db.GetProcessDocDTData("WQ000007", 0, 0, false, "SHOP")).Select(l => l.Qty));
        }

        [Fact]
        public async Task ProcessJobInvoicedInPartKeepsWhatRemainsAndAnInvoicedJobStays()
        {
            var db = new CreateQuotationDB();
            // The process job holds 4 units. The invoice for 3 is tied to it through IsPJBToIJB
            // and ExistingJobNumber.
            await db.RecordQuotation(Document("PJB1", WSTransactionType.ProcessJob, 4));
            var invoice = Document("IJB1", WSTransactionType.InvoiceJob, 3);
            invoice.IsPJBToIJB = true;
            invoice.ExistingJobNumber = "PJB1";
            await db.RecordInvoice(invoice);

            // 4 on the job minus 3 invoiced leaves 1 on PJB1's lines.
            Assert.Equal(new[] { ("OIL", 1m) }, (await db.GetProcessDocDTData("PJB1", 0, 0, true, "SHOP")).Select(l => (l.PartNumber, l.Qty)));
            Assert.Equal(new[] { ("OIL", 3m) }, (await db.GetWSInvoiceDocDTDataFromCode("IJB1", 0, 0)).Select(l => (l.PartNumber, l.Qty)));
            Assert.True(await db.GetJournalIdFromCode("IJB1") > 0);
            Assert.Equal("PJB1", await db.GetQuotationDocNumberFromInvoiceJob("IJB1"));
            // SI1 still has an open job, since PJB1 has 1 unit left.
            Assert.True(await db.GetOpenJobs("SI1"));
            // Removing an invoiced job is refused by returning a message, not by throwing.
            Assert.Equal("The document PJB1 is invoiced.", await db.RemoveQuotationDocument("ANN", "", "C1", "PJB1", false));

            await db.RecordQuotation(Document("WQ1", WSTransactionType.Quote, 1));
            // A quote that nothing has invoiced is removed: the call returns "Success" and the
            // later lookup gives null.
            Assert.Equal("Success", await db.RemoveQuotationDocument("ANN", "", "C1", "WQ1", false));
            Assert.Null(await db.GetQuotationFromCode("WQ1"));
        }

        [Fact]
        public async Task JobReportsShowTheInvoiceJobsRevenueCostAndEstimate()
        {
            // This invoice is recorded with no link to a process job.
            await new CreateQuotationDB().RecordInvoice(Document("IJB7", WSTransactionType.InvoiceJob, 3));
            var reports = new JobProfitabilityReportDB();

            var job = (await reports.GetJobProfitabilityReportData("C1", "SI1", Day, Day, true)).Single();
            // Revenue is 3 units × 20 = 60, and cost is 3 units × 50 = 150.
            Assert.Equal(("IJB7", "Cash Customer", 60m, 150m), (job.JobNumber, job.CustomerDesc, job.Revenue, job.Cost));
            // C2 has no documents, so the report is empty.
            Assert.Empty(await reports.GetJobProfitabilityReportData("C2", "", Day, Day, true));
            var variance = (await reports.GetJobCostVarianceReportData("C1", "", Day, Day, false)).Single();
            // The estimate is the invoice's 3 units at 50 = 150. Nothing was issued against the
            // job, and the test expects an actual quantity of 0.
            Assert.Equal(("OIL", 3m, 150m, 0m), (variance.PartNumber, variance.EstimatedQty, variance.EstimatedCost, variance.ActualQty));
        }
    }
}
