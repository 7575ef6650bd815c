// 012's InterestBillingDB and SalesOrderEDIDB on their local path, on a CreateDB company database on
// the SQL Server stand-in.
using System;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using Xunit;

namespace Palladium.Tests.Repository.AccountsReceivable
{
    /// <summary>
    /// Shares the SqlServer collection and its fixture, so it does not run in parallel with the
    /// other repository classes.
    /// </summary>
    [Collection("SqlServer")]
    public class InterestBillingRepositoryTests
    {
        /// <summary>
        /// Connection string used by Run for the test's own seed batch.
        /// </summary>
        readonly string _cnnString;

        public InterestBillingRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Executes a batch on its own connection for its side effects only.
        /// </summary>
        void Run(string sql)
        {
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task OverdueInvoiceCarriesTheCustomersYearlyRateForTheDaysPastDueAndTheRunIsTracked()
        {
            // C1 carries a yearly rate of 18.25. INV1 for 1000 falls due well before AsAt2. INV2
            // for 500 falls due after AsAt2.
            Run("INSERT INTO tblCustomers (strCustName, decIntRate) VALUES ('C1', 18.25);" +
                "INSERT INTO tblCustTrans (lngCustTrID, strCustName, strInvDocID, dteJournalDate, dteDueDate, intTransType, decInvAmount, bitSettled) VALUES (1, 'C1', 'INV1', '2026-01-01', '2026-01-31', 1, 1000, 0), (2, 'C1', 'INV2', '2026-03-01', '2026-03-31', 1, 500, 0);" +
                "INSERT INTO tblCustTransDT (lngCustTrID, dteJournalDate, decAmount, intTransType, bitReversed) VALUES (1, '2026-01-01', 1000, 1, 0), (2, '2026-03-01', 500, 1, 0)");
            var db = new InterestBillingDB();
            // C1 is the only customer seeded, so exactly one row is expected.
            Assert.Equal("C1", (await db.FillCustomerData(false, new DateTime(2026, 3, 2))).Single().CustName);

            // Only INV1 is past due inside the window. Its due date is 30 days before AsAt2, and
            // 1000 × 18.25% × 30 / 365 = 15.
            var item = (await db.GetInterestBillingCustomerTransactions(new IBRunEntity { CustName = "C1", AsAt = new DateTime(2026, 1, 1), AsAt2 = new DateTime(2026, 3, 2) })).Single();
            Assert.Equal("INV1", item.DocNumber);
            Assert.Equal(30, item.InterestDays);
            Assert.Equal(15m, item.InterestAmount);

            // Records interest document INV9 for C1, with one tracking line charging 15 on INV1.
            await db.UpdateInvFromInterestBilling(new IntBillTrackingEntity { CustName = "C1", DocNumber = "INV9", IntRunDate = new DateTime(2026, 3, 2), IntTotal = 15m, TaxCode = "E", PartNumber = "INTEREST", UserName = "ANN",
                IntBillTrackingDTEntityList = new System.Collections.Generic.List<IntBillTrackingDTEntity> { new IntBillTrackingDTEntity { DocNumber = "INV1", DocAmount = 1000m, IntDays = 30, IntAmtIncl = 15m } } });
            // The run just recorded is the one row counted.
            Assert.Equal(1, await db.GetRecCount(new DateTime(2026, 3, 1)));
            // The tax code comes back from the run recorded under that user.
            Assert.Equal("E", (await db.GetTaxCodeForUser("ANN")).TaxCode);
        }

        /// <summary>
        /// Shares the SqlServer collection and its fixture, so it does not run in parallel with the
        /// other repository classes.
        /// </summary>
        [Fact]
        public async Task RenamedEDIPartnerKeepsItsCustomersAndFiles()
        {
            var db = new SalesOrderEDIDB();
            // Adds a partner with one customer GLN and one order file. There is no previous code,
            // and false is passed.
            await db.AddEditSalesOrderEDI(new SalesOrderEDIEntity { EDI = "SPAR", EDIDescription = "Spar" }, null,
                new ObservableCollection<SalesOrderEDICustomerEntity> { new SalesOrderEDICustomerEntity { Code = "C1", GLN = "6001" } }, new ObservableCollection<FileEntity> { new FileEntity { FileName = "order1.xml" } }, false);
            // Renames the partner by passing the old code and true, with the customers reloaded
            // from the old code and no files.
            await db.AddEditSalesOrderEDI(new SalesOrderEDIEntity { EDI = "SPAR-SA", EDIDescription = "Spar SA" }, "SPAR", new ObservableCollection<SalesOrderEDICustomerEntity>(await db.LoadCustomersSalesOrderEDI("SPAR")), null, true);
            // The customer's GLN and the pending file are both found under the new code.
            Assert.Equal("6001", (await db.LoadCustomersSalesOrderEDI("SPAR-SA")).Single().GLN);
            Assert.Equal("order1.xml", (await db.LoadOrders("SPAR-SA")).Single().FileName);
            // Marking the file processed removes it from LoadOrders, so the list is empty
            // afterwards.
            await db.SetProcessed("SPAR-SA", "order1.xml");
            Assert.Empty(await db.LoadOrders("SPAR-SA"));
        }
    }
}
