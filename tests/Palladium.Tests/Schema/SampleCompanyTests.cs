// The sample company (CreateDB + InstallCompany) answers what the program reads when it opens a
// company (frmMain.8.vb SwitchComapny, cUserShort's password check).
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using RennoLia;
using Xunit;

namespace Palladium.Tests.Schema
{
    [Collection("SqlServer")]
    public class SampleCompanyTests
    {
        readonly string _cnn;

        public SampleCompanyTests(SqlServerFixture server)
        {
            // The database is built from CreateDB and then InstallCompany, in that order.
            _cnn = CompanyDatabase.Create(server, "CreateDB", "InstallCompany");
        }

        /// <summary>
        /// Opens a connection, returns the first column of the first row, and closes the connection
        /// for each call.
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
        public void AdministratorPasswordAdminMatchesTheStoredHash()
        {
            // Hashes "admin" with SHA-384 over its UTF-16 little-endian bytes and Base64-encodes
            // the result. The stored password must equal this exact text.
            var hash = Convert.ToBase64String(new SHA384Managed().ComputeHash(new UnicodeEncoding().GetBytes("admin")));
            Assert.Equal(hash, Scalar("SELECT strPassword FROM tblUsers WHERE strUserName = 'Administrator'"));
        }

        [Fact]
        public void StartPathReadsOptionsCurrencyAndLabels()
        {
            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                // Casting to bool throws if bitTransFuture is NULL, so the install must set it.
                Assert.False((bool)new SqlCommand("SELECT bitTransFuture FROM tblCoOpts", cn).ExecuteScalar());
                using (var dr = new SqlCommand("SELECT ISNULL(bitSortInvDesc,0),ISNULL(intGLMode,1),ISNULL(intSpellMode,0),ISNULL(bitAutoApplyCreditNotes,0),ISNULL(bitUDFinCat,0),ISNULL(bitCreditRequestActive,0),ISNULL(bitItemNumConvActive,0),ISNULL(intARCreateReturn,0),ISNULL(intAPCreateReturn,0),bitCurrencyHasDecimal,intReportTimeout,intReportTimeoutVPN,bitDisableAirtime,ISNULL(bitARCompoundedInt,1),ISNULL(bitARDelAdvSO,0),bitNonIntegrated,bitWHAutoIssuePT,bitWHAutoPrintPT,bitManStandardCost,bitAllowBin,bitIREmpMandatory,bitIRIssueToInvoice,bitIRNonBudgetApproval,bitIsVendAttchEmailPassword,bitIsCustAttchEmailPassword,bitIsCreditNoteApprovalsActivated,bitIsGeneralLedgerJournalApprovalsActivated,ISNULL(intWHOverPicking,0) AS intWHOverPicking FROM tblCoOpts", cn).ExecuteReader())
                {
                    Assert.True(dr.Read());
                    // Column 9 is bitCurrencyHasDecimal and column 10 is intReportTimeout, which
                    // must be the int 300.
                    Assert.True((bool)dr[9]);
                    Assert.Equal(300, dr[10]);
                    // Columns without ISNULL must be filled by the install. The column name is the
                    // failure message, so a failing assert names the column.
                    for (int i = 0; i < dr.FieldCount; i++) Assert.False(dr.IsDBNull(i), dr.GetName(i));
                }
                using (var dr = new SqlCommand("SELECT strCurrency, strCurrName, strCurrSymbol FROM tblCurrency WHERE bitHome = 1", cn).ExecuteReader())
                {
                    Assert.True(dr.Read());
                    Assert.Equal("ZAR", dr[0]);
                }
                // Only the existence of one POS options row is checked.
                using (var dr = new SqlCommand("SELECT bitPOSAIBC, strPosPricelist, bitUsePosPricelist FROM tblPosOpts", cn).ExecuteReader())
                    Assert.True(dr.Read());
                // SELECT * read by position, so the checks at indexes 0, 29, 30 and 31 rely on the
                // column order of tblCoOptsN.
                using (var dr = new SqlCommand("SELECT * FROM tblCoOptsN", cn).ExecuteReader())
                {
                    Assert.True(dr.Read());
                    Assert.Equal("Province", dr[0]);
                    Assert.Equal("City", dr[29]);
                    Assert.False((bool)dr[30]);
                    Assert.Equal("Buyer", dr[31]);
                }
                // Positional insert of six values, with the server's GETDATE() second. The table's
                // columns must match that order.
                var hist = new SqlCommand("INSERT INTO tblDBHist VALUES (@SQdteLocal,GETDATE(),@SQdteSession,@SQstrUserName,@SQstrMachineName,@SQstrProdID)", cn);
                hist.Parameters.AddWithValue("@SQdteLocal", DateTime.Now);
                hist.Parameters.AddWithValue("@SQdteSession", DateTime.Today);
                hist.Parameters.AddWithValue("@SQstrUserName", "Administrator");
                hist.Parameters.AddWithValue("@SQstrMachineName", Environment.MachineName);
                hist.Parameters.AddWithValue("@SQstrProdID", "Evaluation");
                Assert.Equal(1, hist.ExecuteNonQuery());
                // The three journal counts add up to 0, so the sample company starts with no
                // journal rows in any of the three tables.
                Assert.Equal(0, new SqlCommand("SELECT (SELECT COUNT(*) FROM tblJournal) + (SELECT COUNT(*) FROM tblJournalLY) + (SELECT COUNT(*) FROM tblJournalHist)", cn).ExecuteScalar());
            }
        }

        [Fact]
        public void SampleAccountsAndItemsAreReadThroughRennoLia()
        {
            // Points the library's static connection string at the sample company, so the library
            // calls below read it.
            staticSettings.CnnString = _cnn;
            Assert.Equal("Bank Account", new tblAccounts().GettblAccountsByCriteria(new tblAccounts { intGLNumber = "1000" }).Single().strDesc);
            // Only GADGET and WIDGET have type "1", and they are returned in part-number order.
            Assert.Equal(new[] { "GADGET", "WIDGET" }, new tblInv().GettblInvByType(new tblInv { intType = "1" }, "2026-01-01", "", 0).Select(i => i.strPartNumber));
        }
    }
}
