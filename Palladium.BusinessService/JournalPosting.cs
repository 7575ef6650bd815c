using System;
using System.Collections.Generic;
using System.Linq;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.BusinessService
{
    /// <summary>
    /// Posts one balanced journal to the ledger, inside the caller's unit of work: the header
    /// (tblJournal), its lines (tblJournalEnt: decAmount debit positive, credit negative) and the
    /// accounts' balances (tblAccounts.decBalance moves by the line's effect on the account's normal
    /// side; the revenue and expense effect also moves the linked current earnings account, so the
    /// ledger keeps balancing). As the main program's clGLEntry: amounts are unsigned with a credit
    /// flag, rounded to cents; lines of one account and department merge unless the company keeps
    /// every line (PL_JournalConsolidation None); only account and cash accounts take postings.
    /// </summary>
    public sealed class JournalPosting
    {
        /// <summary>tblJournal.intModule (clGLEntry.JournalModule).</summary>
        public const int ModuleGeneral = 0, ModuleVendors = 1, ModuleCustomers = 2, ModuleInventory = 3;
        /// <summary>tblJournal.intEntryType (clGLEntry.JournalEntryType).</summary>
        public const int EntrySalesInvoice = 1, EntryReceipt = 5, EntryPayment = 6;

        private sealed class Line
        {
            public string GLNumber;
            public int Department;
            public decimal Amount;
            public bool IsCredit;
            public string Comment;
        }

        private readonly Db _db;
        private readonly DateTime _date;
        private readonly int _module;
        private readonly int _entryType;
        private readonly string _source;
        private readonly string _comment;
        private readonly bool _consolidate = mSysVariables.PL_JournalConsolidation != mEnums.PL_LedgerConsolidationMode.PL_Consolidation_None;
        private readonly List<Line> _lines = new List<Line>();

        public JournalPosting(Db db, DateTime journalDate, int module, int entryType, string source, string comment)
        {
            _db = db;
            _date = journalDate;
            _module = module;
            _entryType = entryType;
            _source = source;
            _comment = comment;
        }

        /// <summary>Adds an amount (not negative) to the debit or credit side of the account; a blank account takes only a zero amount.</summary>
        public void Add(string glNumber, decimal amount, bool isCredit, string comment = null, int department = 0)
        {
            if (string.IsNullOrWhiteSpace(glNumber))
            {
                if (amount != 0) throw new AccountNotFoundException("Journal Account Number not provided");
                return;
            }
            if (amount < 0) throw new ArgumentException("Journal Entry Amount (Home Currency) cannot be negative");
            amount = Math.Round(amount, 2);
            Line line = _consolidate ? _lines.FirstOrDefault(l => l.GLNumber == glNumber && l.Department == department) : null;
            if (line == null)
            {
                _lines.Add(new Line { GLNumber = glNumber, Department = department, Amount = amount, IsCredit = isCredit, Comment = comment });
                return;
            }
            decimal signed = (line.IsCredit ? -line.Amount : line.Amount) + (isCredit ? -amount : amount);
            line.IsCredit = signed < 0;
            line.Amount = Math.Abs(signed);
            if (line.Amount == 0)
                _lines.Remove(line);
        }

        /// <summary>Writes the journal and moves the balances; returns its number (0 when it has no amounts).</summary>
        public long Post()
        {
            var lines = _lines.Where(l => l.Amount != 0).ToList();
            if (lines.Count == 0) return 0;
            if (lines.Sum(l => l.IsCredit ? -l.Amount : l.Amount) != 0)
                throw new AccountsUnbalancedException("The journal for " + _source + " does not balance: debits " + lines.Where(l => !l.IsCredit).Sum(l => l.Amount) + ", credits " + lines.Where(l => l.IsCredit).Sum(l => l.Amount) + ".");
            var accounts = new Dictionary<string, int>();
            foreach (string glNumber in lines.Select(l => l.GLNumber).Distinct())
            {
                var account = _db.Table("SELECT intAccType, ISNULL(intGroupCode, 0) AS intGroupCode FROM tblAccounts WHERE intGLNumber = @SQGL", new { SQGL = glNumber });
                if (account.Rows.Count == 0) throw new AccountNotFoundException("General Ledger Account " + glNumber + " Not Found");
                int group = Convert.ToInt32(account.Rows[0]["intGroupCode"]);
                if (group != (int)mEnums.PL_GroupCode.PL_GroupCode_Accounts && group != (int)mEnums.PL_GroupCode.PL_GroupCode_Cash)
                    throw new ArgumentException("Can't Post GL Entries to Non-Account Group Types (Group Header, Group Total, Subtotal)", "Group Code");
                accounts[glNumber] = account.Rows[0]["intAccType"] == DBNull.Value ? 0 : Convert.ToInt32(account.Rows[0]["intAccType"]);
            }
            long journal = _db.Scalar<long>("INSERT INTO tblJournal (dteJournalDate, intEntryType, intModule, strComment, strSource) VALUES (@SQDate, @SQType, @SQModule, @SQComment, @SQSource); SELECT CAST(SCOPE_IDENTITY() AS bigint)",
                new { SQDate = _date, SQType = _entryType, SQModule = _module, SQComment = _comment, SQSource = _source });
            decimal earnings = 0;
            int number = 0;
            foreach (var line in lines)
            {
                _db.Execute("INSERT INTO tblJournalEnt (lngJourID, intLineNum, intGLNumber, decAmount, decDebits, decCredits, strComment, intDept) VALUES (@SQJournal, @SQLine, @SQGL, @SQAmount, @SQDebit, @SQCredit, @SQComment, @SQDept)",
                    new { SQJournal = journal, SQLine = ++number, SQGL = line.GLNumber, SQAmount = line.IsCredit ? -line.Amount : line.Amount, SQDebit = line.IsCredit ? 0 : line.Amount, SQCredit = line.IsCredit ? line.Amount : 0, SQComment = line.Comment ?? _comment, SQDept = line.Department });
                int type = accounts[line.GLNumber];
                // Assets (1) and expenses (5) carry debit balances, the other types credit balances.
                bool creditType = type != (int)mEnums.PL_AccountType.PL_AccountType_Asset && type != (int)mEnums.PL_AccountType.PL_AccountType_Expense;
                decimal effect = creditType == line.IsCredit ? line.Amount : -line.Amount;
                _db.Execute("UPDATE tblAccounts SET decBalance = ISNULL(decBalance, 0) + @SQEffect, bitUsed = 1 WHERE intGLNumber = @SQGL", new { SQEffect = effect, SQGL = line.GLNumber });
                if (type == (int)mEnums.PL_AccountType.PL_AccountType_Revenue) earnings += effect;
                if (type == (int)mEnums.PL_AccountType.PL_AccountType_Expense) earnings -= effect;
            }
            if (earnings != 0 && _db.Execute("UPDATE tblAccounts SET decBalance = ISNULL(decBalance, 0) + @SQEffect WHERE bitLinkCEarnings = 1", new { SQEffect = earnings }) == 0)
                throw new LinkedAccountsNotSetupException("The current earnings account is not linked.");
            return journal;
        }

        /// <summary>The account linked for a purpose (tblAccounts.bitLink…, e.g. "AR", "Deposit"), or "" when none is.</summary>
        public static string LinkedAccount(Db db, string link) => db.Scalar<string>("SELECT TOP 1 intGLNumber FROM tblAccounts WHERE bitLink" + link + " = 1") ?? "";
    }
}
