// 010 Palladium.DAL jobs on the procedures that CreateDB brings for documents, bulk saves (table-valued
// parameters), dashboards and label printing, on a company database made by the CreateDB script.
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Windows.Forms;
using Palladium.Controls;
using Xunit;

namespace Palladium.Tests.Dal
{
    /// <summary>
    /// This class joins the same "SqlServer" collection, so it shares the fixture and never runs
    /// alongside the other database tests.
    /// </summary>
    [Collection("SqlServer")]
    public class DalProcedureTests
    {
        /// <summary>
        /// This is the connection string of the company database the constructor creates. The
        /// helpers, the DAL and the assertions all use it.
        /// </summary>
        readonly string _cnn;
        readonly Palladium.DAL.DAL _dal;

        public DalProcedureTests(SqlServerFixture server)
        {
            // A database is created per test, because xUnit builds a new instance of the class for
            // each test method.
            _cnn = Schema.CompanyDatabase.Create(server, "CreateDB");
            _dal = new Palladium.DAL.DAL(_cnn);
        }

        /// <summary>
        /// Runs a batch on its own connection, which is disposed on return. Each batch is therefore
        /// committed before the DAL call that reads the data.
        /// </summary>
        void Run(string sql)
        {
            using (var cn = new SqlConnection(_cnn))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Returns the first column of the first row, or null when the query yields no rows.
        /// Callers convert the object, because its CLR type follows the column's SQL type.
        /// </summary>
        object Scalar(string sql)
        {
            using (var cn = new SqlConnection(_cnn))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }

        [Fact]
        public void AttachButtonShowsHowManyDocumentsTheRecordHas()
        {
            // INV1 gets two documents, and only one of them has the type POD.
            Run("INSERT INTO tblDocuments (strDocumentNumber, strFileName, strType) VALUES ('INV1', 'a.pdf', 'POD'); INSERT INTO tblDocuments (strDocumentNumber, strFileName, strType) VALUES ('INV1', 'b.pdf', 'X')");
            var button = new ToolStripButton();

            // Two documents give the count "(2)" in the button text. GetDocumentCount, filtered on
            // "POD", counts only the first one.
            General.SetExistingFiles("INV1", _cnn, button, null, null);
            Assert.Equal("Attach Files (2)", button.Text);
            Assert.Equal(1, General.GetDocumentCount("INV1", _cnn, "POD"));

            // A record with no documents counts 0 (the caller casts the answer to int).
            General.SetExistingFiles("INV2", _cnn, button, null, null);
            // The same button is reused, so the old "(2)" text has to be replaced, not left in
            // place, when INV2 has no documents.
            Assert.Equal("Attach Files", button.Text);
        }

        [Fact]
        public void BulkImageLoadAddsImagesAndLeavesOneDefaultPerItem()
        {
            // Column names, order and types follow the table the bulk save sends. A table-valued
            // parameter matches columns by position, so reordering these would send values into
            // the wrong fields.
            var table = new DataTable();
            table.Columns.Add("imageId", typeof(int));
            table.Columns.Add("strPartNumber", typeof(string));
            table.Columns.Add("imageData", typeof(byte[]));
            table.Columns.Add("bitDefaultImage", typeof(bool));
            // Both rows carry imageId 0, and after the save two images exist for P1, so these rows
            // are inserted. The first one is flagged as the default.
            table.Rows.Add(0, "P1", new byte[] { 1, 2, 3 }, true);
            table.Rows.Add(0, "P1", new byte[] { 4 }, false);
            _dal.InvImage_Save(table);

            var first = _dal.InvImage_Search(new Palladium.DAL.InvImage { strPartNumber = "P1" });
            Assert.Equal(2, first.Count);

            table.Rows.Clear();
            // This reuses the id of the second image found, so the save updates that image instead
            // of adding a third. The count stays 2, its data becomes {9,9}, and because it is now
            // marked default, the other P1 image is expected to lose its flag.
            table.Rows.Add(first[1].imageID, "P1", new byte[] { 9, 9 }, true);
            _dal.InvImage_Save(table);

            var images = _dal.InvImage_Search(new Palladium.DAL.InvImage { strPartNumber = "P1" });
            Assert.Equal(2, images.Count);
            // xUnit compares byte arrays element by element, not by reference.
            Assert.Equal(new byte[] { 9, 9 }, images[1].imageData);
            // The expected flags are long? values, matching the type of isDefaultImage. The
            // sequence 0, 1 means exactly one default remains, on the updated image.
            Assert.Equal(new long?[] { 0, 1 }, images.Select(i => i.isDefaultImage));
        }

        [Fact]
        public void BulkRenumberingMovesAccountsWithTheirBudgets()
        {
            // Only account 4000 has a budget row. Account 1000 is there to show that other
            // accounts are left alone.
            Run("INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType) VALUES ('1000', 'Bank', 0); INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType) VALUES ('4000', 'Sales', 4);" +
                "INSERT INTO tblAcctBudgets (intGLNumber, decPeriod1) VALUES ('4000', 10)");
            var table = new DataTable();
            foreach (var name in new[] { "intGLNumber", "strDesc" }) table.Columns.Add(name, typeof(string));
            foreach (var name in new[] { "intAccType", "intGroupCode", "intAccClass" }) table.Columns.Add(name, typeof(int));
            table.Columns.Add("strOldGLNumber", typeof(string));
            // The row holds the new number 4000-01, the new description, type 4, group 0, class
            // 30, and the old number 4000 that links it to the existing account.
            table.Rows.Add("4000-01", "Sales shop", 4, 0, 30, "4000");

            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                using (var tr = cn.BeginTransaction())
                {
                    // The renumbering runs inside the caller's connection and transaction. Nothing
                    // becomes visible to the helpers' separate connections until Commit.
                    _dal.AccountNumbers_Update(table, cn, tr);
                    tr.Commit();
                }
            }

            Assert.Equal("Sales shop", Scalar("SELECT strDesc FROM tblAccounts WHERE intGLNumber = '4000-01'"));
            Assert.Equal(30, Convert.ToInt32(Scalar("SELECT intAccClass FROM tblAccounts WHERE intGLNumber = '4000-01'")));
            // The budget row must follow its account to the new number.
            Assert.Equal("4000-01", Scalar("SELECT intGLNumber FROM tblAcctBudgets"));
            // The count stays at 2: the account was moved to 4000-01, not copied beside 4000.
            Assert.Equal(2, Convert.ToInt32(Scalar("SELECT COUNT(*) FROM tblAccounts")));
        }

        [Fact]
        public void RenumberingRolledBackWithItsTransactionLeavesTheOldNumbers()
        {
            // The segment screens roll the whole renumbering back when a later step fails.
            Run("INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType) VALUES ('4000', 'Sales', 4)");
            var table = new DataTable();
            foreach (var name in new[] { "intGLNumber", "strDesc" }) table.Columns.Add(name, typeof(string));
            foreach (var name in new[] { "intAccType", "intGroupCode", "intAccClass" }) table.Columns.Add(name, typeof(int));
            table.Columns.Add("strOldGLNumber", typeof(string));
            table.Rows.Add("4000-01", "Sales shop", 4, 0, 30, "4000");

            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                using (var tr = cn.BeginTransaction())
                {
                    _dal.AccountNumbers_Update(table, cn, tr);
                    // Rolling back instead of committing must undo every change
                    // AccountNumbers_Update made in the transaction.
                    tr.Rollback();
                }
            }

            // Account 4000 is still found under its old number with its old description, so
            // nothing from the renumbering survived the rollback.
            Assert.Equal("Sales", Scalar("SELECT strDesc FROM tblAccounts WHERE intGLNumber = '4000'"));
        }

        [Fact]
        public void InvoicesAndPODsReadWithTheTypesTheirReadersNeed()
        {
            Run("INSERT INTO tblCustomers (strCustName, strCustDesc) VALUES ('C1', 'Customer one');" +
                "INSERT INTO tblInvoiceDoc (strInvDocID, strCustName, dteJournalDate, decSubTotal, decTotal) VALUES ('INV1', 'C1', '2026-01-05', 100, 115);" +
                "INSERT INTO tblInvoiceDoc (strInvDocID, strCustName, dteJournalDate, decSubTotal, decTotal, bitNoPODRequired) VALUES ('INV2', 'C1', '2026-01-06', 50, 57.5, 1)");

            // Both invoices are expected in ID order. decTotal must read back as the decimal 115,
            // which is the type its readers use.
            var all = _dal.InvoiceDoc_SelectAll();
            Assert.Equal(new[] { "INV1", "INV2" }, all.Select(i => i.strInvDocID));
            Assert.Equal(115m, all[0].decTotal);

            // Only INV1 comes back, because INV2 has bitNoPODRequired set. strCustDesc is expected
            // to carry C1's description, taken from tblCustomers.
            var pods = _dal.InvoicePODs(new DateTime(2026, 1, 1), new DateTime(2026, 1, 31), "ann", false);
            Assert.Equal("INV1", pods.Single().strInvDocID);
            Assert.Equal("Customer one", pods.Single().strCustDesc);
        }

        /// <summary>The POD import's save (winPODImportDocument's table, one row a document) files a proof only under an invoice of
        /// the period, and the POD management report (winImportPODReport) then lists the documents with the columns it reads.</summary>
        [Fact]
        public void ImportedPODsShowInThePODManagementReport()
        {
            // The data covers four cases. IN-1 and IN-2 are January invoices needing a POD, IN-3
            // is a January invoice flagged as needing none, IN-9 is dated March, and DA-1 is an
            // uncleared January delivery advice.
            Run("INSERT INTO tblCustomers (strCustName, strCustDesc) VALUES ('C1', 'Customer one');" +
                "INSERT INTO tblCustomers (strCustName, strCustDesc) VALUES ('C2', 'Customer two');" +
                "INSERT INTO tblInvoiceDoc (strInvDocID, strCustName, dteJournalDate, decTotal) VALUES ('IN-1', 'C1', '2026-01-05', 115);" +
                "INSERT INTO tblInvoiceDoc (strInvDocID, strCustName, dteJournalDate, decTotal) VALUES ('IN-2', 'C2', '2026-01-06', 57.5);" +
                "INSERT INTO tblInvoiceDoc (strInvDocID, strCustName, dteJournalDate, decTotal, bitNoPODRequired) VALUES ('IN-3', 'C1', '2026-01-07', 10, 1);" +
                "INSERT INTO tblInvoiceDoc (strInvDocID, strCustName, dteJournalDate, decTotal) VALUES ('IN-9', 'C1', '2026-03-01', 5);" +
                "INSERT INTO tblOrderDocDA (strOrdDADocID, strCustName, dteJournalDate, decTotal, bitCleared) VALUES ('DA-1', 'C1', '2026-01-08', 20, 0)");
            // The columns winPODImportDocument's GetInvImgTable sends, in its order.
            var pods = new DataTable();
            // Each tuple gives a column name and CLR type. They are added in the listed order,
            // since the save's table is matched by position.
            foreach (var c in new[] { ("lngDocumentID", typeof(long)), ("strDocumentNumber", typeof(string)), ("strFileName", typeof(string)), ("strDescription", typeof(string)),
                ("strExtension", typeof(string)), ("varFile", typeof(byte[])), ("dteModified", typeof(DateTime)), ("strType", typeof(string)), ("intSize", typeof(long)),
                ("strUserName", typeof(string)), ("bitEnc", typeof(bool)), ("intAttachOn", typeof(int)) })
                pods.Columns.Add(c.Item1, c.Item2);
            pods.Rows.Add(0L, "IN-1", @"C:\pods\IN-1.pdf", "Customer one", ".pdf", new byte[] { 1, 2 }, new DateTime(2026, 1, 20), "POD", 2L, "ann", false, 0);
            // IN-9 gets a document too, but its invoice falls outside the period passed to the
            // save.
            pods.Rows.Add(0L, "IN-9", @"C:\pods\IN-9.pdf", "Customer one", ".pdf", new byte[] { 3 }, new DateTime(2026, 1, 20), "POD", 1L, "ann", false, 0);

            // The window is January 2026. IN-1's invoice is inside it and IN-9's (1 March) is not,
            // so only IN-1's proof should be filed.
            _dal.InvoiceDoc_Save(pods, new DateTime(2026, 1, 1), new DateTime(2026, 1, 31));

            // The filed row is expected to belong to IN-1 with type POD; nothing was filed for
            // IN-9.
            Assert.Equal("IN-1|POD", Scalar("SELECT strDocumentNumber + '|' + strType FROM tblDocuments"));
            // Amount is formatted with "0.00", so 115 and 57.5 compare as "115.00" and "57.50"
            // whatever scale the column returns.
            var all = _dal.RptPODManagement("", 0, new DateTime(2026, 1, 1), new DateTime(2026, 1, 31)).Rows.Cast<DataRow>()
                .Select(r => string.Join("|", r["DocumentType"], r["strInvDADoc"], r["strCustDesc"], r["PODReceived"], Convert.ToDecimal(r["Amount"]).ToString("0.00")));
            // IN-9 is dropped by date. IN-3 still appears with "No" even though it needs no POD,
            // and DA-1 appears as a Delivery Advice. In the call after this one, option 3 for
            // C1,C2 removes IN-1 (its POD is in) and IN-3 (none required), leaving IN-2 and DA-1.
            Assert.Equal(new[] { "Invoice|IN-1|Customer one|Yes|115.00", "Invoice|IN-2|Customer two|No|57.50", "Invoice|IN-3|Customer one|No|10.00", "Delivery Advice|DA-1|Customer one|No|20.00" }, all);
            // Outstanding for the chosen customers: needing a POD and none in yet.
            Assert.Equal(new[] { "IN-2", "DA-1" }, _dal.RptPODManagement("C1,C2", 3, new DateTime(2026, 1, 1), new DateTime(2026, 1, 31)).Rows.Cast<DataRow>().Select(r => (string)r["strInvDADoc"]));
        }

        [Fact]
        public void LabelPrintingPagesTheItemsAndCountsThemAll()
        {
            // A2 has zero on hand, which the second query uses to drop it.
            Run("INSERT INTO tblInv (strPartNumber, strDesc, strCategory, decSumOnHand) VALUES ('A1', 'Apple', 'FRUIT', 3);" +
                "INSERT INTO tblInv (strPartNumber, strDesc, strCategory, decSumOnHand) VALUES ('A2', 'Pear', 'FRUIT', 0);" +
                "INSERT INTO tblInv (strPartNumber, strDesc, strCategory, decSumOnHand) VALUES ('B1', 'Bolt', 'HW', 7)");

            // Page size 2, page 1 across all categories gives the first two of the three items.
            // intRowCount is expected to be 3, the full match count rather than the page size, and
            // A1's intAmount is 3, the same as its on-hand quantity.
            var page = _dal.GetBulkLabelPrintingItems(new DateTime(2026, 1, 1), true, "<<ALL Categories>>", "<<ALL Sub Categories>>", "<<ALL Locations>>", "",
                "", "", false, false, new DateTime(2020, 1, 1), false, "<<ALL Bin Locations>>", 2, 1);
            Assert.Equal(new[] { "A1", "A2" }, page.Select(i => i.strPartNumber));
            Assert.Equal(3, page[0].intRowCount);
            Assert.Equal(3, page[0].intAmount);

            // Only FRUIT qualifies and the flag before the bin location is now true, so A2 (0 on
            // hand) and B1 (category HW) are left out. With the second argument false instead of
            // true, A1's amount is expected as 1 rather than 3.
            var withStock = _dal.GetBulkLabelPrintingItems(new DateTime(2026, 1, 1), false, "FRUIT", "<<ALL Sub Categories>>", "<<ALL Locations>>", "",
                "", "", false, false, new DateTime(2020, 1, 1), true, "<<ALL Bin Locations>>", 25, 1);
            Assert.Equal("A1", withStock.Single().strPartNumber);
            Assert.Equal(1, withStock.Single().intAmount);
        }
    }
}
