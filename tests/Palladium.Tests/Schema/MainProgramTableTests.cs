// Tables that 001 fills both with column-less INSERTs and with named ones, on a fresh CreateDB
// database: the warehouse's pick-ticket lines (frmWHPickTickets.WriteDetailLine), the business
// intelligence cube views (frmBusinessIntelligence / frmUserMgr), the customer-category discount
// matrix (frmCustomerCats), the purchase-order approval header (frmPurchases.30 /
// ClPOApprovers) and the contract billing lines (012's contract billing
// repository, winProcessContractBilling).
using System;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Xunit;

namespace Palladium.Tests.Schema
{
    /// <summary>
    /// The SqlServer collection puts these tests on the shared server fixture, and xUnit does not
    /// run them in parallel with the other classes in that collection.
    /// </summary>
    [Collection("SqlServer")]
    public class MainProgramTableTests
    {
        /// <summary>
        /// Holds the connection string for the database that RepositoryDatabase.Open prepares.
        /// xUnit builds a new instance for each test, so Open runs again before every test, and
        /// each test opens its own connection from this string.
        /// </summary>
        readonly string _cnn;

        public MainProgramTableTests(SqlServerFixture server)
        {
            _cnn = Palladium.Tests.Repository.RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Runs one statement with its named parameters and returns the number of rows it affected.
        /// A null value goes in as DBNull.Value, because a SqlParameter whose Value is a C# null
        /// counts as not supplied and the command fails.
        /// </summary>
        int Execute(SqlConnection cn, string sql, params (string, object)[] values)
        {
            var cmd = new SqlCommand(sql, cn);
            foreach (var (name, value) in values) cmd.Parameters.AddWithValue(name, value ?? DBNull.Value);
            return cmd.ExecuteNonQuery();
        }

        [Fact]
        public void PickTicketLinesTakeWhatIsLeftToPickOfTheOrder()
        {
            // The statement as frmWHPickTickets.vb builds it (no location filter: its literals joined).
            string source = File.ReadAllText(MainProgramFile("frmWHPickTickets.vb"));
            // The search uses ordinal comparison so culture rules cannot change the match. If the
            // declaration text is not found, start is -1 and the next IndexOf throws.
            int start = source.IndexOf("Dim strSQL As String = \"INSERT INTO tblPickTicketsDT", StringComparison.Ordinal);
            int end = source.IndexOf("Dim comWriteDetail", start, StringComparison.Ordinal);
            // Joins the text inside every double-quoted literal between the declaration and the
            // command variable. The VB concatenation of literals becomes one SQL string, and
            // anything outside the quotes, such as operators and variables, is dropped.
            string sql = string.Concat(Regex.Matches(source.Substring(start, end - start), "\"([^\"]*)\"").Cast<Match>().Select(m => m.Groups[1].Value));
            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                Execute(cn, "INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, decQtyRemaining, strUnit, intType, strInvField1, strLineField12) VALUES ('SO1', 1, 'BOLT', 'MAIN', 'Bolt', 10, 10, 'EA', 0, 'inv1', 'line12')");
                Execute(cn, "INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, decQtyRemaining, strUnit, intType) VALUES ('SO1', 2, 'NUT', 'MAIN', 'Nut', 5, 0, 'EA', 0)");
                Execute(cn, "INSERT INTO tblInvExt (strPartNumber, strLocName, strBinLoc) VALUES ('BOLT', 'MAIN', 'A-01')");
                // An earlier ticket of the order picked 4 of line 1.
                Execute(cn, "INSERT INTO tblPickTickets (strPkTkDocID, strOrdDocID) VALUES ('TK1', 'SO1')");
                Execute(cn, "INSERT INTO tblPickTicketsDT (strPkTkDocID, intLineNo, strPartNumber, decQty, decQtyPicked) VALUES ('TK1', 1, 'BOLT', 10, 4)");

                Assert.Equal(1, Execute(cn, sql, ("@SQTicketNumber", "TK2"), ("@SQSoNumber", "SO1")));

                // The row is read by column name, so the check holds whatever the column order of
                // tblPickTicketsDT is.
                using (var dr = new SqlCommand("SELECT * FROM tblPickTicketsDT WHERE strPkTkDocID = 'TK2'", cn).ExecuteReader())
                {
                    Assert.True(dr.Read());
                    Assert.Equal(6m, dr["decQty"]);
                    Assert.Equal(0m, dr["decQtyPicked"]);
                    Assert.Equal("EA", dr["strUnit"]);
                    Assert.Equal("inv1", dr["strInvField1"]);
                    Assert.Equal("line12", dr["strLineField12"]);
                    // The bin location is not on the order line. It comes from the tblInvExt row
                    // for the same part and location.
                    Assert.Equal("A-01", dr["strBinLoc"]);
                    // A second Read returning false shows that TK2 holds exactly one line.
                    Assert.False(dr.Read());
                }
            }
        }

        [Fact]
        public void CubeViewsSavedForAllUsersShowAsAvailableInTheUserManager()
        {
            // The definition is padded with 400 characters, so it only round-trips if both
            // view-definition columns can hold the full text.
            string definition = "<OlapPage DateFilterIndex=\"0\" ChartType=\"Bar\">" + new string('x', 400) + "</OlapPage>";
            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                // Named-column insert of the shared cube view, whose definition the Coalesce read
                // falls back to.
                Execute(cn, "INSERT INTO tblCubes (strCubeName, strViewName, bitCustomCube, strViewDefinition) VALUES (@SQstrCubeName, @SQstrViewName, @SQbitCustomCube, @SQstrViewDefinition)",
                    ("@SQstrCubeName", "Sales By Region"), ("@SQstrViewName", "Sales"), ("@SQbitCustomCube", true), ("@SQstrViewDefinition", definition));
                // frmBusinessIntelligence: "available to all users" answered No, so only its author gets it.
                foreach (var user in new[] { "Administrator", "Clerk" })
                    Execute(cn, "INSERT INTO tblUsersCubeViews VALUES (@SQstrUserName, @SQstrCubeName, @SQstrViewName, @SQblnIsActive, @SQstrViewDefinition)",
                        ("@SQstrUserName", user), ("@SQstrCubeName", "Sales By Region"), ("@SQstrViewName", "Sales"), ("@SQblnIsActive", user == "Administrator"), ("@SQstrViewDefinition", definition));
                // frmUserMgr's save names its columns.
                Execute(cn, "INSERT INTO tblUsersCubeViews(strUserName, strCubeName, strViewName, blnIsAvailable) VALUES (@SQstrUserName, @SQstrCubeName, @SQstrName, @SQblnIsAvailable)",
                    ("@SQstrUserName", "Manager"), ("@SQstrCubeName", "Sales By Region"), ("@SQstrName", "Sales"), ("@SQblnIsAvailable", true));

                // frmUserMgr.4 and frmBusinessIntelligence read them back.
                var read = new SqlCommand("SELECT ISNULL(tblUsersCubeViews.blnIsAvailable, 0) [blnIsAvailable] FROM tblCubes LEFT JOIN tblUsersCubeViews ON tblUsersCubeViews.strCubeName = tblCubes.strCubeName AND tblUsersCubeViews.strUserName = @SQstrUserName WHERE tblCubes.strViewName = @SQstrViewName ORDER BY tblCubes.strViewName", cn);
                // The positional insert above put the parameter named blnIsActive in the fourth
                // column. This read treats that column as blnIsAvailable, so the check shows the
                // column order: Clerk got false and Administrator got true.
                read.Parameters.AddWithValue("@SQstrUserName", "Clerk");
                read.Parameters.AddWithValue("@SQstrViewName", "Sales");
                // The LEFT JOIN finds Clerk's row, whose stored false comes back as a bool. ISNULL
                // gives 0 only when the user has no row at all.
                Assert.Equal(false, read.ExecuteScalar());
                // The same command is reused by changing only the parameter value.
                read.Parameters["@SQstrUserName"].Value = "Administrator";
                Assert.Equal(true, read.ExecuteScalar());
                // Coalesce prefers the user's own definition over the cube's. Clerk's row has one,
                // so the padded text read back must equal the original in full.
                Assert.Equal(definition, new SqlCommand("SELECT Coalesce(T2.strViewDefinition,T1.strViewDefinition) strViewDefinition FROM tblCubes T1 LEFT OUTER JOIN tblUsersCubeViews T2 on T1.strCubeName = T2.strCubeName and T2.strUserName = 'Clerk' where T1.strCubeName = 'Sales By Region'", cn).ExecuteScalar());
            }
        }

        [Fact]
        public void NewCustomerCategoryGetsANoDiscountRowPerItemCategory()
        {
            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                // One item category and one customer category make the cross join produce 1 × 1 =
                // 1 row.
                Execute(cn, "INSERT INTO tblInvCat (strCategory) VALUES ('TOOLS'); INSERT INTO tblCustomerCat (strCustCategory) VALUES ('TRADE')");
                // frmCustomerCats seeds the matrix for the new category.
                Assert.Equal(1, Execute(cn, "INSERT INTO tblDiscountMatrix SELECT tblCustomerCat.strCustCategory, tblInvCat.strCategory, 0, GetDate() FROM tblInvCat CROSS JOIN tblCustomerCat WHERE tblCustomerCat.strCustCategory = @SQCategory", ("@SQCategory", "TRADE")));
                // The positional insert put the literal 0 in the third column, which reads back
                // here as the decimal decDiscount.
                Assert.Equal(0m, new SqlCommand("SELECT decDiscount FROM tblDiscountMatrix WHERE strCustCategory = 'TRADE' AND strInvCategory = 'TOOLS'", cn).ExecuteScalar());
            }
        }

        [Fact]
        public void PurchaseOrderApprovalHeaderKeepsGroupStatusAndApprover()
        {
            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                // The header starts with status 0 and group 3, and no approver until the update
                // below.
                Execute(cn, "INSERT INTO tblOrdersDocP_POApprovals (strOrdPDocID,numPOApprovalStatus,intGroupId) VALUES (@SqlDocNumber,0,@SqlGroupId)", ("@SqlDocNumber", "PO1"), ("@SqlGroupId", 3));
                Execute(cn, "UPDATE tblOrdersDocP_POApprovals SET strSelectedApproverUserName = @ApproverUserName WHERE strOrdPDocID = @DocID", ("@ApproverUserName", "Manager"), ("@DocID", "PO1"));
                using (var dr = new SqlCommand("SELECT * FROM tblOrdersDocP_POApprovals WHERE strOrdPDocID='PO1'", cn).ExecuteReader())
                {
                    Assert.True(dr.Read());
                    // Convert.ToInt32 keeps the check independent of the integer width of
                    // intGroupId.
                    Assert.Equal(3, Convert.ToInt32(dr["intGroupId"]));
                    // Assert.Equal compares boxed values, so numPOApprovalStatus must read back as
                    // an int, not a smaller or larger integer type.
                    Assert.Equal(0, dr["numPOApprovalStatus"]);
                    Assert.Equal("Manager", dr["strSelectedApproverUserName"]);
                }
            }
        }

        [Fact]
        public async Task ContractLinesComeInLineOrderAndTakeTheNextInvoiceDate()
        {
            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                // Lines are inserted as 10 and then 2, so any ordering in the read has to come
                // from the query, not from insertion order.
                foreach (int line in new[] { 10, 2 })
                    Execute(cn, "INSERT INTO tblContractBillDT (strContDocID, intLineNo, strPartNumber, decQty, decPrice, intType) VALUES ('CB1', @SQLine, 'SERVICE', 1.5, 100, 0)", ("@SQLine", line));
                // winProcessContractBilling moves the lines on after an invoice run.
                Execute(cn, "UPDATE tblContractBillDT SET dtpNextInvoiceDate = @dtpNextInvoiceDate, dtpNextBillDate = @dtpNextInvoiceDate WHERE strContDocID = @strContDocID", ("@dtpNextInvoiceDate", new DateTime(2026, 5, 1)), ("@strContDocID", "CB1"));
                // MIN over the whole table equals the date that the update just set on both lines.
                Assert.Equal(new DateTime(2026, 5, 1), new SqlCommand("SELECT MIN(tblContractBillDT.dtpNextInvoiceDate) FROM tblContractBillDT", cn).ExecuteScalar());
            }
            // This runs after cn is disposed. The test relies on the repository reading the two
            // rows written above.
            var lines = (await new ContractBillingDB().GetContractBillDTDetails("CB1")).ToList();
            // The expected order 2, 10 is the reverse of insertion, so the read must sort by line
            // number.
            Assert.Equal(new[] { 2, 10 }, lines.Select(l => l.LineNo).ToArray());
            // The 1.5 quantity keeps its fraction through the table and the repository mapping.
            Assert.Equal(1.5m, lines[0].Qty);
        }

        /// <summary>
        /// Walks up from the test binary's folder, parent by parent, until one holds the main
        /// program's source file under 001_NorreLio/src/PalladiumEnterprise. If no folder up to the
        /// root has it, FileNotFoundException is thrown.
        /// </summary>
        static string MainProgramFile(string name)
        {
            for (var dir = new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory); dir != null; dir = dir.Parent)
            {
                string path = Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", name);
                if (File.Exists(path)) return path;
            }
            throw new FileNotFoundException(name);
        }
    }
}
