// 012's ImportPastelConvWizardDB on its local path, on a CreateDB company database on the SQL
// Server stand-in: the customer screen's category and sales person lists, and the wizard's
// comparison of the staged customers with the company's, and its conversion steps (vendors,
// journal codes, open orders, document lines, the ledger step's tender types and company date).
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.ControlPanel
{
    [Collection("SqlServer")]
    public class ImportPastelConvWizardRepositoryTests
    {
        /// <summary>
        /// Held for the seeding and reading helpers that work beside the repository.
        /// </summary>
        private readonly string _connectionString;

        public ImportPastelConvWizardRepositoryTests(SqlServerFixture server)
        {
            _connectionString = RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Opens a new connection for each statement, so seeded rows exist before the repository
        /// call.
        /// </summary>
        private void Run(string sql)
        {
            using (var cn = new SqlConnection(_connectionString))
            {
                cn.Open();
                new SqlCommand(sql, cn).ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task CustomerCategoriesAndSalesPersonsComeFromTheCompany()
        {
            Run("INSERT INTO tblCustomerCat (strCustCategory, strDesc, bitInactive) VALUES ('RETAIL', 'Retail', 0), ('OLD', 'Old', 1); " +
                "INSERT INTO tblSalesPersons (strSalesName, bitInactive) VALUES ('Anna', 0), ('Bo', 1)");
            var db = new ImportPastelConvWizardDB();

            // Both lists are expected to include inactive rows, each with its flag, rather than
            // being filtered.
            var categories = (await db.GetCustomersCatList()).ToList();
            var persons = (await db.GetSalesPersonsList()).ToList();

            Assert.Equal("Retail", categories.Single(c => c.CustCategory == "RETAIL").Desc);
            Assert.True(categories.Single(c => c.CustCategory == "OLD").Inactive);
            Assert.False(persons.Single(p => p.SalesName == "Anna").Inactive);
            Assert.True(persons.Single(p => p.SalesName == "Bo").Inactive);
        }

        [Fact]
        public async Task StagedCustomersNotInTheCompanyAreMissing()
        {
            // C1 already exists in the company, so of the two staged customers only C2 is expected
            // to be missing.
            Run("INSERT INTO tblCustomers (strCustName) VALUES ('C1')");
            var db = new ImportPastelConvWizardDB();
            await db.SaveUtilityCustomers(new UtilityCustomerEntity { CustName = "C1" });
            await db.SaveUtilityCustomers(new UtilityCustomerEntity { CustName = "C2" });

            Assert.Equal(new[] { "C2" }, (await db.GetMissingCustomers()).ToArray());
        }

        /// <summary>
        /// Reads one scalar and converts it with ChangeType, so an int column can be compared as a
        /// string, as the expense account check does.
        /// </summary>
        private T Value<T>(string sql)
        {
            using (var cn = new SqlConnection(_connectionString))
            {
                cn.Open();
                object value = new SqlCommand(sql, cn).ExecuteScalar();
                return (T)System.Convert.ChangeType(value, typeof(T));
            }
        }

        [Fact]
        public async Task StagedVendorsAreConvertedIntoTheCompany()
        {
            var db = new ImportPastelConvWizardDB();
            await db.SaveUtilityVendors(new UtilityVendorEntity { VendName = "V1" });
            // The staged vendor is read back and its terms, currency and tender type are filled in
            // before the import, as the wizard does.
            var vendor = (await db.GetUtilityVendorsList()).Single();
            vendor.VendDesc = "Vendor One";
            vendor.Term = "30 Days";
            vendor.Currency = "ZAR";
            vendor.TenderType = "On Account";

            await db.ImportVendors(vendor);

            var imported = (await db.GetVendorsList()).Single();
            Assert.Equal("V1", imported.VendName);
            Assert.Equal("Vendor One", imported.VendDesc);
            Assert.Equal("30 Days", imported.Term);
            // Once V1 exists in the company, the missing-vendor list is expected to be empty.
            Assert.Empty(await db.GetMissingVendors());
        }

        [Fact]
        public async Task JournalCodesBecomeJournalItemsThatTheInventoryCountLeavesOut()
        {
            // One active discount matrix type is seeded for the matrix step below.
            Run("INSERT INTO tblTradeDiscMatrixTypes (uidMatrixID, strMatrixType, bitInactive) VALUES (NEWID(), 'GOLD', 0)");
            var db = new ImportPastelConvWizardDB();

            await db.ImportInventoryPastel("1000", "Sales", 5, "1000000", 2);
            // The journal item just imported is not counted, so the count is still 0.
            Assert.Equal(0, await db.GetInventoryCountByType());
            await db.ImportInventory(new UtilityInvEntity { PartNumber = "P1", Type = 1 });
            await db.ImportTradeDiscMatrix("P1", 2);

            // The ordinary type 1 item is counted, bringing the count to 1.
            Assert.Equal(1, await db.GetInventoryCountByType());
            // The account argument "1000000" is expected in the item's expense account.
            Assert.Equal("1000000", Value<string>("SELECT intExpAcct FROM tblInv WHERE strPartNumber = '1000'"));
            // Line numbers for type 2 run on across items: 1 for the journal item, 2 for P1.
            Assert.Equal(1, Value<int>("SELECT intLineNo FROM tblTradeDiscMatrixTypesDT WHERE strPartNumber = '1000' AND intType = 2"));
            Assert.Equal(2, Value<int>("SELECT intLineNo FROM tblTradeDiscMatrixTypesDT WHERE strPartNumber = 'P1' AND intType = 2"));
        }

        [Fact]
        public async Task AnOpenSalesOrderGetsItsRevisionCopyAndTheCustomersOpenOrders()
        {
            // The open order line is for 4 units with 1 remaining and a line total of 100.
            Run("INSERT INTO tblCustomers (strCustName) VALUES ('C1'); " +
                "INSERT INTO tblOrderDoc (strOrdDocID, strCustName, intDocType, bitCleared, strUserName) VALUES ('SO1', 'C1', 1, 0, 'admin'); " +
                "INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, strPartNumber, decQty, decQtyRemaining, decLineTotExc, decLineTotExcF) VALUES ('SO1', 1, 'P1', 4, 1, 100, 100)");
            var db = new ImportPastelConvWizardDB();

            await db.InsertInvoiceREVAndREVDTForOpenItems("SO1");
            await db.UpdateCustomersOnOpenSO("C1", "C1");

            Assert.Equal(1, Value<int>("SELECT intRevisionNumber FROM tblInvoiceDocREV WHERE strInvDocID = 'SO1' AND intModule = 2"));
            Assert.Equal("P1", Value<string>("SELECT D.strPartNumber FROM tblInvoiceDocREVDT D JOIN tblInvoiceDocREV H ON H.lngEntID = D.lngEntID WHERE D.strInvDocID = 'SO1'"));
            // Open orders take the remaining share of the line: 100 × 1 / 4 = 25.
            Assert.Equal(25m, Value<decimal>("SELECT decOpenOrders FROM tblCustomers WHERE strCustName = 'C1'"));
        }

        [Fact]
        public async Task AnOpenPurchaseOrderCountsInTheVendorsOpenOrders()
        {
            Run("INSERT INTO tblVendors (strVendName) VALUES ('V1'); " +
                "INSERT INTO tblOrderDocP (strOrdPDocID, strVendName, intDocType, bitCleared) VALUES ('PO1', 'V1', 1, 0); " +
                "INSERT INTO tblOrderDocPDT (strOrdPDocID, intLineNo, decBuyQty, decBuyQtyRemain, decLineTotExc, decLineTaxAmt, decLineTotExcF, decLineTaxAmtF) VALUES ('PO1', 1, 2, 1, 100, 15, 100, 15)");

            await new ImportPastelConvWizardDB().UpdateVendorsOnOpenPO("V1", "V1");

            // Here tax is included: (100 + 15) × 1 / 2 = 57.5.
            Assert.Equal(57.5m, Value<decimal>("SELECT decOpenOrders FROM tblVendors WHERE strVendName = 'V1'"));
        }

        [Fact]
        public async Task ConvertedDocumentLinesGoToTheProjectOfTheirCostCode()
        {
            Run("INSERT INTO tblProjects (strProjNumber) VALUES ('J1')");
            var db = new ImportPastelConvWizardDB();

            // The cost code "J1 " carries a trailing space, and the allocation is expected under
            // "J1".
            await db.ImportInvoiceDocDT(new InvoiceDocDTEntity { InvDocID = "IN1", LineNo = 1, PartNumber = "P1" }, "J1 ", 1);
            // A blank cost code is expected to add no allocation, while the document line itself
            // is still saved.
            await db.ImportInvoiceDocPDT(new InvoiceDocPDTEntity { InvPDocID = "PI1", LineNo = 1, PartNumber = "P2" }, "", 4);

            Assert.Equal("J1", Value<string>("SELECT strProjNumber FROM tblProjectAllocations WHERE intDocType = 1 AND strDocNumber = 'IN1' AND intLineNo = 1"));
            Assert.Equal(0, Value<int>("SELECT COUNT(*) FROM tblProjectAllocations WHERE strDocNumber = 'PI1'"));
            Assert.Equal(1, Value<int>("SELECT COUNT(*) FROM tblInvoiceDocPDT WHERE strInvPDocID = 'PI1'"));
        }

        [Fact]
        public async Task TheLedgerStepPointsTenderTypesAtTheDefaultBankAndDatesTheCompany()
        {
            // 8400000 is the linked default bank; Cash points elsewhere, On Account has no
            // account, and the company's earliest transaction is 2024-06-01.
            Run("INSERT INTO tblAccounts (intGLNumber, bitIsLinkedAccount, bitDefBank) VALUES ('8400000', 1, 1); " +
                "INSERT INTO tblTenderTypes (strName, intGLNumber, bitAccount) VALUES ('Cash', '1', 0), ('On Account', NULL, 1); " +
                "DELETE FROM tblCompany; INSERT INTO tblCompany (dteEarliestTran) VALUES ('2024-06-01')");
            var db = new ImportPastelConvWizardDB();

            await db.UpdateTenderTypesPastel();
            await db.UpdateCompanyTable(new System.DateTime(2024, 3, 1));

            // Cash is expected to be moved to the default bank, while On Account is expected to
            // stay without an account.
            Assert.Equal("8400000", Value<string>("SELECT intGLNumber FROM tblTenderTypes WHERE strName = 'Cash'"));
            Assert.Equal(0, Value<int>("SELECT COUNT(*) FROM tblTenderTypes WHERE strName = 'On Account' AND intGLNumber IS NOT NULL"));
            // The earliest transaction date is set to the 2024-03-01 passed in, replacing
            // 2024-06-01.
            Assert.Equal(new System.DateTime(2024, 3, 1), Value<System.DateTime>("SELECT dteEarliestTran FROM tblCompany"));
        }
    }
}
