// 012's ContractBillInvoiceImportExportDB on its local path, on a CreateDB company database on the
// SQL Server stand-in: a contract line imported with its tax from the tax code and the contract's
// totals from its lines, replaced by a second import, exported by date; an unknown tax code is
// reported.
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using NorreLio.Palladium.Common.Tax;
using Palladium.Common.Enums;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.ImportExport
{
    [Collection("SqlServer")]
    public class ContractBillImportExportRepositoryTests
    {
        /// <summary>
        /// Used to insert the tax code and to open the connection that clTaxCodes reads.
        /// </summary>
        private readonly string _connection;

        public ContractBillImportExportRepositoryTests(SqlServerFixture server)
        {
            // Each test starts with tax code S at a rate of 25 and bitIncluded 0.
            _connection = RepositoryDatabase.Open(server);
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand("INSERT INTO tblTaxCodes (strTaxCode, strDescription, intAllowedJournals) VALUES ('S', 'Standard', 1);" +
                "INSERT INTO tblTaxCodeExt (strTaxCode, strTaxName, decRate, bitIncluded, intStatus) VALUES ('S', 'VAT', 25, 0, 0)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Builds contract CB-1 for C1, dated 2026-05-04, with one line whose price and total are
        /// lineTotal and whose tax code is taxCode.
        /// </summary>
        private static ContractBillEntity Contract(decimal lineTotal, string taxCode = "S") => new ContractBillEntity
        {
            ContDocID = "CB-1", CustName = "C1", JournalDate = new DateTime(2026, 5, 4),
            ContractBillDTEntity = new ContractBillDTEntity { LineNo = 1, PartNumber = "SUPPORT", Qty = 1, Price = lineTotal, LineTot = lineTotal, TaxCode = taxCode },
        };

        [Fact]
        public async Task ContractLineIsImportedWithItsTaxAndExported()
        {
            // The connection is declared outside the using because clTaxCodes takes it by ref, and
            // a using statement's own variable cannot be passed by ref. The using(cn) block still
            // disposes it.
            var cn = new SqlConnection(_connection);
            using (cn)
            {
                var taxCodes = new clTaxCodes(modTxFunctions.PL_TaxType.PL_TaxType_TAXONLY, ref cn);
                var db = new ContractBillInvoiceImportExportDB();
                // In both successful imports the part before the tilde follows the third argument:
                // 0 gives "0~1" and 1 gives "1~1".
                Assert.Equal("0~1", await db.ImportContractBillData(Contract(100m), taxCodes, 0, 0));
                // Importing CB-1 again with 200 replaces the 100 line, so the export below has one
                // row.
                Assert.Equal("1~1", await db.ImportContractBillData(Contract(200m), taxCodes, 1, 0));
                // An unknown tax code comes back as text starting with Error, not as an exception.
                // The 200 line stays as it was.
                Assert.StartsWith("Error", await db.ImportContractBillData(Contract(50m, "NOPE"), taxCodes, 1, 1));

                var row = (await db.GetDataContractBillData(new DateTime(2026, 5, 1), new DateTime(2026, 5, 31), DateFilter.Custom)).Single();
                // The line's tax is 25% of 200, which is 50, and the contract total adds it on
                // top: 200 + 50 = 250.
                Assert.Equal(50m, row.ContractBillDTEntity.LineTaxAmt);
                Assert.Equal(250m, row.Total);
            }
        }
    }
}
