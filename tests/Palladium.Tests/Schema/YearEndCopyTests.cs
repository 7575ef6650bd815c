// 001's year end (frmMain_Control.2.vb) copies the year into the last-year tables and last year into
// history with INSERT … SELECT statements that name no target columns: the copies must line up
// with the tables CreateDB makes. The statements are run as the form builds them.
using System;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using Xunit;

namespace Palladium.Tests.Schema
{
    [Collection("SqlServer")]
    public class YearEndCopyTests
    {
        readonly string _cnn;

        public YearEndCopyTests(SqlServerFixture server)
        {
            _cnn = CompanyDatabase.Create(server, "CreateDB");
        }

        // The form's "INSERT INTO <table> SELECT …" text, with the new year id where it joins newGuid in.
        static string Statement(string source, string table, Guid yearId)
        {
            // The search text starts with the opening quote and ends with " SELECT", so asking for
            // "tblJournalEnt" cannot land on "tblJournalEntLY". If the form has no such statement,
            // start is -1 and the next IndexOf throws, which fails the test at once.
            int start = source.IndexOf("\"INSERT INTO " + table + " SELECT", StringComparison.Ordinal);
            // The end marker is the argument list of the call that runs the statement. The search
            // begins at start, so the slice holds only this statement's string pieces and the VB
            // operators between them.
            int end = source.IndexOf("mSystemVariables.cn, cn)", start, StringComparison.Ordinal);
            // Each VB splice `" & newGuid.ToString & "`, with or without a `_` line continuation,
            // becomes the GUID text. This joins the two literals around it, so `"SELECT '" &
            // newGuid.ToString & "', x"` turns into `"SELECT '<guid>', x"`.
            string code = Regex.Replace(source.Substring(start, end - start), "\"\\s*&\\s*(_\\s*)?newGuid\\.ToString\\s*&\\s*(_\\s*)?\"", yearId.ToString());
            // The contents of the remaining quoted literals are joined in order, dropping the `&`
            // and `_` between them. The result is the SQL text the form sends.
            return string.Concat(Regex.Matches(code, "\"([^\"]*)\"").Cast<Match>().Select(m => m.Groups[1].Value));
        }

        /// <summary>
        /// Each seeded value is distinct from its neighbours. An INSERT … SELECT whose column order
        /// differs from its target table would therefore put a value in the wrong column or fail on
        /// its type, and the checks below would catch it.
        /// </summary>
        [Fact]
        public void YearEndCopiesJournalsDepartmentsAndCentersIntoLastYearAndHistory()
        {
            // The VB source is read at run time, so the test always runs the statements as the
            // form currently has them.
            string source = File.ReadAllText(MainProgramFile("frmMain_Control.2.vb"));
            var yearId = Guid.NewGuid();
            var center = Guid.NewGuid();
            using (var cn = new SqlConnection(_cnn))
            {
                cn.Open();
                new SqlCommand("INSERT INTO tblJournal (dteJournalDate, intModule, strSource, strUserName, dteSystemDate) VALUES ('2026-02-10', 2, 'IN000001', 'Administrator', '2026-02-10');" +
                    "INSERT INTO tblJournalEnt (lngJourID, intLineNum, intGLNumber, decAmount, decDebits, strCurrency, bitForeignAcct) VALUES (1, 1, '1000', 115, 115, 'ZAR', 1);" +
                    "INSERT INTO tblAccountsDept (intGLNumber, intDept, strAcctDept, decOpenBalance, decBalance) VALUES ('1000', 1, 'Sales', 40, 155);" +
                    "INSERT INTO tblCenters (strLvl1, uidCenterID, decOpenBalanceR, decPeriod1R, bitInactive) VALUES ('North', '" + center + "', 7, 3, 0);" +
                    "INSERT INTO tblCenterEnt (uidCenterID, lngJourID, intLineNum, decAmount, strComment) VALUES ('" + center + "', 1, 1, 115, 'Sale')", cn).ExecuteNonQuery();

                // Each statement must report exactly one row. A copy that filters out the seeded
                // row, or inserts it twice, fails here.
                foreach (string table in new[] { "tblAccountsDeptLY", "tblCentersLY", "tblJournalLY", "tblJournalEntLY", "tblCenterEntLY", "tblJournalHist", "tblJournalEntHist", "tblAccountsDeptHist" })
                    Assert.Equal(1, new SqlCommand(Statement(source, table, yearId), cn).ExecuteNonQuery());

                // uidYearID is where the GUID spliced in by Statement must land in the history
                // copy.
                using (var dr = new SqlCommand("SELECT uidYearID, strSource, strUserName, intModule FROM tblJournalHist", cn).ExecuteReader())
                {
                    Assert.True(dr.Read());
                    Assert.Equal(yearId, dr.GetGuid(0));
                    Assert.Equal("IN000001", dr["strSource"]);
                    Assert.Equal("Administrator", dr["strUserName"]);
                    Assert.Equal(2, dr["intModule"]);
                }
                // Reading back true shows that bitForeignAcct reached the bit column rather than a
                // shifted neighbour.
                Assert.Equal(true, new SqlCommand("SELECT bitForeignAcct FROM tblJournalEntHist WHERE intGLNumber = '1000' AND decAmount = 115", cn).ExecuteScalar());
                // 155 is decBalance; decOpenBalance was seeded as 40, so a swap of the two columns
                // would show.
                Assert.Equal(155m, new SqlCommand("SELECT decBalance FROM tblAccountsDeptHist WHERE strAcctDept = 'Sales'", cn).ExecuteScalar());
                // decOpenBalanceR is 7 and decPeriod1R is 3, so either value landing in the
                // other's column fails the lookup.
                Assert.Equal(7m, new SqlCommand("SELECT decOpenBalanceR FROM tblCentersLY WHERE uidCenterID = '" + center + "' AND decPeriod1R = 3", cn).ExecuteScalar());
                Assert.Equal(115m, new SqlCommand("SELECT decAmount FROM tblCenterEntLY WHERE uidCenterID = '" + center + "'", cn).ExecuteScalar());
            }
        }

        /// <summary>
        /// Walks up from the test output folder through each parent until the program's source file
        /// exists. It throws FileNotFoundException once the root is passed.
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
