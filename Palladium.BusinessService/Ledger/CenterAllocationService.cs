/*
 * Reads and writes a journal's centre allocation rows, in this year's tables or last year's,
 * chosen by the suffix from Year. Reads run through the ServiceBase query helpers. Writes that add
 * rows open a Db with Open(true), run their deletes and inserts on it through Insert, and commit
 * once at the end. RemoveCentersAllocations deletes through Execute without opening a Db.
 * GetLinesCheckSecurity and the template queries always read the current tables.
 */
using System;
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService
{
    /// <summary>
    /// Profit centre allocations of a journal's lines (tblCenterEnt, last year tblCenterEntLY), as
    /// 001's clCentersAlloc and frmCentersAllocations: only lines on accounts that allow centres
    /// and are not equity (type 3) are allocated.
    /// </summary>
    public class CenterAllocationService : ServiceBase
    {
        /// <summary>
        /// The "LY" suffix turns each table name into its last-year copy, so tblCenterEnt becomes
        /// tblCenterEntLY. Each query that takes isLastYear applies the suffix to every table it
        /// names, so journal lines, accounts and allocations all come from the same year.
        /// </summary>
        private static string Year(bool isLastYear) => isLastYear ? "LY" : "";

        /// <summary>
        /// The result is true when at least one allocation row exists for the journal.
        /// </summary>
        public bool CheckForCenterAllocatedTransaction(long journalEntry, bool isLastYear) =>
            Scalar<int>("SELECT COUNT(lngJourID) FROM tblCenterEnt" + Year(isLastYear) + " WHERE lngJourID = @SQJournal", new { SQJournal = journalEntry }) > 0;

        /// <summary>How many of the journal's lines can be allocated.</summary>
        public int CheckForCenterAllocationAmount(long journalEntry, bool isLastYear) =>
            Scalar<int>("SELECT COUNT(intLineNum) FROM tblJournalEnt" + Year(isLastYear) + " WHERE (lngJourID = @SQJournal) AND (intGLNumber IN (SELECT intGLNumber FROM tblAccounts" + Year(isLastYear) + " WHERE bitAllowCenters = 1 AND intAccType <> 3))",
                new { SQJournal = journalEntry });

        /// <summary>
        /// Only templates with bitInactive equal to 0 are listed, sorted by name; a NULL flag does
        /// not equal 0, so such templates are left out.
        /// </summary>
        public IEnumerable<string> GetActiveCentersTemplates() => Values<string>("SELECT strTemplate FROM tblCentersT WHERE bitInactive = 0 ORDER BY strTemplate");

        /// <summary>The journal's lines that can be allocated: line, account, its description and type, amount.</summary>
        public IEnumerable<CenterLinesEntity> GetCenterLinesForJournal(long journalEntry, bool isLastYear) =>
            Query<CenterLinesEntity>("SELECT CAST(a.intLineNum AS nvarchar(20)) AS JournalLineNo, a.intGLNumber AS AcctNumber, b.strDesc AS AcctDescription, CAST(b.intAccType AS nvarchar(10)) AS AccountType, a.decAmount AS Amount " +
                "FROM tblJournalEnt" + Year(isLastYear) + " AS a INNER JOIN tblAccounts" + Year(isLastYear) + " AS b ON a.intGLNumber = b.intGLNumber WHERE (a.lngJourID = @SQJournal) AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccounts" + Year(isLastYear) + " WHERE bitAllowCenters = 1 AND intAccType <> 3))",
                new { SQJournal = journalEntry });

        /// <summary>
        /// This returns exactly the rows of GetCenterLinesForJournal.
        /// </summary>
        public IEnumerable<CenterLinesEntity> GetCentersJournalData(long journalEntry, bool isLastYear) => GetCenterLinesForJournal(journalEntry, isLastYear);

        /// <summary>The template's centres and percentages.</summary>
        public IEnumerable<CenterLineEntity> GetCentersTemplatesDetails(string template) =>
            Query<CenterLineEntity>("SELECT uidCenterID AS CenterID, decPercent AS [Percent] FROM tblCentersTDT WHERE strTemplate = @SQTemplate", new { SQTemplate = template });

        /// <summary>Adds the allocation rows (a template allocation).</summary>
        public string CentersEntInsert(List<CenterEntEntity> centerData, bool isLastYear)
        {
            // All inserts run on this one Db.
            using (var db = Open(true))
            {
                Insert(db, centerData, isLastYear);
                // Commit runs only after every row has been inserted; an exception from Insert
                // leaves the using block before Commit is reached. An empty list still commits.
                db.Commit();
            }
            return Success;
        }

        /// <summary>The journal's allocations: amount per line and centre.</summary>
        public IEnumerable<CentersPartialEntity> GetCentersAllocatedTransaction(long journalEntry, bool isLastYear) =>
            Query<CentersPartialEntity>("SELECT intLineNum AS LineNumber, uidCenterID AS CenterID, SUM(decAmount) AS Amount FROM tblCenterEnt" + Year(isLastYear) + " WHERE lngJourID = @SQJournal GROUP BY uidCenterID, intLineNum",
                new { SQJournal = journalEntry });

        /// <summary>
        /// This removes every allocation row of the journal for the chosen year.
        /// </summary>
        public string RemoveCentersAllocations(long journalEntry, bool isLastYear)
        {
            Execute("DELETE FROM tblCenterEnt" + Year(isLastYear) + " WHERE lngJourID = @SQJournal", new { SQJournal = journalEntry });
            return Success;
        }

        /// <summary>Records the allocation rows; an adjustment first removes the journal's earlier ones.</summary>
        public string RecordCenters(List<CenterEntEntity> centerData, bool isLastYear, bool isAdjusting)
        {
            // The deletes and inserts share one Db and are committed together below.
            using (var db = Open(true))
            {
                // The journal ids are collected in a HashSet so that each journal is deleted once.
                // For example, rows for journals 7, 7 and 9 give two deletes. The deletes run
                // before the inserts, so the new rows are not removed.
                if (isAdjusting)
                    foreach (long journal in new HashSet<long>(centerData.ConvertAll(c => c.JourID)))
                        db.Execute("DELETE FROM tblCenterEnt" + Year(isLastYear) + " WHERE lngJourID = @SQJournal", new { SQJournal = journal });
                Insert(db, centerData, isLastYear);
                db.Commit();
            }
            return Success;
        }

        /// <summary>The given centres against each account that allows centres: whether the centre may take the account (tblCenterAccts).</summary>
        public IEnumerable<CenterLineEntity> GetLinesCheckSecurity(string uidCenterIds) =>
            Query<CenterLineEntity>("SELECT C.uidCenterID AS CenterID, A.intGLNumber AS AcctNumber, CAST(CASE WHEN CA.lngId IS NULL THEN 0 ELSE 1 END AS bit) AS IsEnabled " +
                "FROM tblCenters C CROSS JOIN tblAccounts A LEFT JOIN tblCenterAccts CA ON CA.uidCenterID = C.uidCenterID AND CA.intGLNumber = A.intGLNumber " +
                "WHERE A.bitAllowCenters = 1 AND C.bitInactive = 0 AND C.uidCenterID IN (SELECT [Value] FROM dbo.fnSplitStringAsTable(@SQCenterIds, ','))",
                new { SQCenterIds = uidCenterIds ?? "" });

        /// <summary>
        /// One INSERT runs per row, in list order. Amounts, debits and credits are stored as given,
        /// with no check against the journal line or the template percentages.
        /// </summary>
        private static void Insert(Db db, List<CenterEntEntity> centerData, bool isLastYear)
        {
            // An empty list inserts nothing.
            foreach (CenterEntEntity row in centerData)
                db.Execute("INSERT INTO tblCenterEnt" + Year(isLastYear) + " (uidCenterID, lngJourID, intLineNum, decAmount, decDebits, decCredits, strComment) VALUES (@SQuidCenterID, @SQlngJourID, @SQintLineNum, @SQdecAmount, @SQdecDebits, @SQdecCredits, @SQstrComment)",
                    new { SQuidCenterID = row.CenterID, SQlngJourID = row.JourID, SQintLineNum = row.LineNumber, SQdecAmount = row.Amount, SQdecDebits = row.Debits, SQdecCredits = row.Credits, SQstrComment = row.Comment });
        }
    }
}
