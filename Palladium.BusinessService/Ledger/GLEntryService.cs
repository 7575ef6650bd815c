using System;
using System.Collections.Generic;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;

namespace Palladium.BusinessService
{
    /// <summary>The ledger accounts and the posting of general ledger entries (GLEntryDB).</summary>
    public class GLEntryService : ServiceBase
    {
        /// <summary>The company's journal rows (the evaluation limit counts them); the argument is not used.</summary>
        public int GetTrialCount(int unused) => Scalar<int>("SELECT COUNT(*) FROM tblJournal");

        public IEnumerable<AccountEntity> GetAllAccounts() =>
            Query<AccountEntity>("SELECT intGLNumber, intAccType, strDesc AS Description, intAccClass, decBalance, decOpenBalance, decLYOpenBalance, decLYEndBalance, bitLinkAR, bitLinkAP, bitLinkCEarnings, bitLinkDeposit, bitLinkPrePay FROM tblAccounts ORDER BY intGLNumber",
                null, "intGLNumber=GLNumber,intAccType=AccType,intAccClass=AccClass,bitLinkAR=LinkAR,bitLinkAP=LinkAP,bitLinkCEarnings=LinkCEarnings,bitLinkDeposit=LinkDeposit,bitLinkPrePay=LinkPrePay");

        /// <summary>The users the account is secured for.</summary>
        public IEnumerable<AccountsSecEntity> GetAccountSec(string accountNo) =>
            Query<AccountsSecEntity>("SELECT intGLNumber AS GLNumber, strUserName AS UserName FROM tblAccountsSec WHERE intGLNumber = @SQAccount", new { SQAccount = accountNo });

        /// <summary>Whether the account has the department (1) or not (0), this year and last.</summary>
        public int GetCountFromAccountDept(string gLNumber, int department) =>
            Scalar<int>("SELECT COUNT(intGLNumber) FROM tblAccountsDept WHERE intGLNumber = @SQAccount AND intDept = @SQDept", new { SQAccount = gLNumber, SQDept = department });

        public int GetCountFromAccountDeptLY(string gLNumber, int department) =>
            Scalar<int>("SELECT COUNT(intGLNumber) FROM tblAccountsDeptLY WHERE intGLNumber = @SQAccount AND intDept = @SQDept", new { SQAccount = gLNumber, SQDept = department });

        public IEnumerable<AccountsLegendEntity> GetAllAccountsLegend() =>
            Query<AccountsLegendEntity>("SELECT intAccType, intGLNumberFrom, intGLNumberTo FROM tblAccountsLegend ORDER BY intAccType", null, "intAccType=AccType");

        /// <summary>The ledger's balance, debits less credits of every journal line: zero when it balances.</summary>
        public decimal GetGLBalance() => Scalar<decimal>("SELECT ISNULL(SUM(decAmount), 0) FROM tblJournalEnt");

        public decimal GetGLBalanceLY() => Scalar<decimal>("SELECT ISNULL(SUM(decAmount), 0) FROM tblJournalEntLY");

        /// <summary>Posts the entry's lines as one balanced journal; the journal number comes back. transactionId is not used.</summary>
        public GLEntryReturnEntity Commit(GLEntryEntity entry, List<JournalEntry> journalEntries, long transactionId)
        {
            using (var db = Open(true))
            {
                var journal = new JournalPosting(db, entry.JournalDate == DateTime.MinValue ? DateTime.Today : entry.JournalDate, entry.Module, entry.EntryType, entry.Source, entry.Comment);
                foreach (JournalEntry line in journalEntries)
                    journal.Add(line.GLNumber, line.Amount, line.IsCredit, line.Comment, line.Department);
                long id = journal.Post();
                db.Commit();
                return new GLEntryReturnEntity { JournalID = id };
            }
        }
    }
}
