using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using Palladium.Entities.Project;
using Palladium.Entities.Yodlee;

namespace Palladium.BusinessService.Business.BankManager
{
    /// <summary>What a bank feed synchronisation hands over to be kept for review.</summary>
    public class YodleeStatementImportRequest
    {
        public long ConfigurationId { get; set; }
        public string YodleeAccountNumber { get; set; }
        public string PalladiumAccountNumber { get; set; }
        public DateTime WindowFrom { get; set; }
        public DateTime WindowTo { get; set; }
        public DateTime RetrievedAt { get; set; }
        public List<YodleeStatementTransaction> Transactions { get; set; }
    }

    /// <summary>How many lines the feed gave, how many were kept, and why the others were not.</summary>
    public class YodleeStatementImportResult
    {
        public int FetchedCount { get; set; }
        public int ImportedCount { get; set; }
        public int PendingStatusSkippedCount { get; set; }
        public int UnsupportedStatusSkippedCount { get; set; }
        public int DuplicateSkippedCount { get; set; }
    }

    /// <summary>
    /// The statement lines a bank feed brought in for a bank account (tblYodleeTransactions):
    /// pending review or processed (taken into the bank manager), the opening balance the lines
    /// run from (tblYodleeOpeningBalance) and the running balances. An amount is kept unsigned with
    /// its type (tblYodleeTransactionTypes: 1 credit, money in; 2 debit, money out).
    /// </summary>
    public class YodleeStatementImportService : ServiceBase
    {
        private const byte Credit = 1, Debit = 2;
        private const string Signed = "CASE WHEN T.TransactionType = 2 THEN -T.Amount ELSE T.Amount END";
        private const string Columns = "T.Id, T.AccountId, T.bankId, T.Reference, T.TransactionDate, T.StatementDescription, T.Amount, T.TransactionType, T.RetrivedDate";

        /// <summary>
        /// The feed account's lines of the tab (0 pending, 1 processed) dated in the period, oldest
        /// first, each with the balance it leaves from openingBalance.
        /// </summary>
        public IEnumerable<StatementImportEntity> GetYodleeBankImportStatement(string YodleeAccountNumber, string PalladiumAccountNumber, int isProcessed, DateTime fromDate, DateTime toDate, decimal openingBalance)
        {
            var lines = Query<StatementImportEntity>("SELECT " + Columns + " FROM tblYodleeTransactions T WHERE T.AccountNumber = @SQAccount AND T.PalladiumBankAccount = @SQBank AND ISNULL(T.IsProcessed, 0) = @SQProcessed " +
                "AND T.TransactionDate >= @SQFrom AND T.TransactionDate < @SQTo ORDER BY T.TransactionDate, T.Id",
                new { SQAccount = YodleeAccountNumber, SQBank = PalladiumAccountNumber, SQProcessed = isProcessed != 0, SQFrom = fromDate.Date, SQTo = toDate.Date.AddDays(1) });
            decimal balance = openingBalance;
            foreach (var line in lines)
            {
                balance += line.TransactionType == Debit ? -line.Amount : line.Amount;
                line.RunningBalance = balance;
            }
            return lines;
        }

        /// <summary>The statement balance of the bank account's feed: its opening balance with every line, in the account's currency.</summary>
        public IEnumerable<BankBalanceEntity> GetYodleeBankBalance(string PalladiumAccountNumber)
        {
            return Query<BankBalanceEntity>("SELECT ISNULL((SELECT OpeningBalance FROM tblYodleeOpeningBalance WHERE PalladiumBankAccount = @SQBank), 0) + ISNULL((SELECT SUM(" + Signed + ") FROM tblYodleeTransactions T WHERE T.PalladiumBankAccount = @SQBank), 0) AS BankBalance, " +
                "ISNULL(NULLIF((SELECT strCurrency FROM tblAccounts WHERE intGLNumber = @SQBank), ''), (SELECT TOP 1 strCurrency FROM tblCurrency WHERE bitHome = 1)) AS CurrencySymbol", new { SQBank = PalladiumAccountNumber });
        }

        /// <summary>The feed account's latest line (by date, then by when it was fetched).</summary>
        public IEnumerable<StatementImportEntity> GetYodleeBankLastImportStatement(string YodleeAccountNumber, string PalladiumAccountNumber)
        {
            return Query<StatementImportEntity>("SELECT TOP 1 " + Columns + " FROM tblYodleeTransactions T WHERE T.AccountNumber = @SQAccount AND T.PalladiumBankAccount = @SQBank ORDER BY T.TransactionDate DESC, T.RetrivedDate DESC, T.Id DESC",
                new { SQAccount = YodleeAccountNumber, SQBank = PalladiumAccountNumber });
        }

        /// <summary>The opening balance kept for the bank account (Amount) and when its feed was first fetched (RetrivedDate); none before either exists.</summary>
        public IEnumerable<StatementImportEntity> GetOpeningBalance(string PalladiumAccountNumber)
        {
            return Query<StatementImportEntity>("SELECT ISNULL((SELECT OpeningBalance FROM tblYodleeOpeningBalance WHERE PalladiumBankAccount = @SQBank), 0) AS Amount, ISNULL(MIN(T.RetrivedDate), (SELECT RetrivedDate FROM tblYodleeOpeningBalance WHERE PalladiumBankAccount = @SQBank)) AS RetrivedDate " +
                "FROM tblYodleeTransactions T WHERE T.PalladiumBankAccount = @SQBank HAVING COUNT(*) > 0 OR EXISTS (SELECT 1 FROM tblYodleeOpeningBalance WHERE PalladiumBankAccount = @SQBank)", new { SQBank = PalladiumAccountNumber });
        }

        /// <summary>The balance the bank account's feed stands at when the day begins (RunningBalance): the opening balance with every line dated before it.</summary>
        public IEnumerable<StatementImportEntity> GetVirctualOpeningBalance(string PalladiumAccountNumber, DateTime dateTime)
        {
            return Query<StatementImportEntity>("SELECT ISNULL((SELECT OpeningBalance FROM tblYodleeOpeningBalance WHERE PalladiumBankAccount = @SQBank), 0) + ISNULL((SELECT SUM(" + Signed + ") FROM tblYodleeTransactions T WHERE T.PalladiumBankAccount = @SQBank AND T.TransactionDate < @SQDate), 0) AS RunningBalance",
                new { SQBank = PalladiumAccountNumber, SQDate = dateTime.Date });
        }

        public IEnumerable<TransactionTypeEntity> GetYodleeTransactionType() => Query<TransactionTypeEntity>("SELECT Id, Name FROM tblYodleeTransactionTypes ORDER BY Id");

        /// <summary>Moves the lines (ids "12,40,57") from the tab (0 pending, 1 processed) to the other one.</summary>
        public string UpdateYodleeProcessedPending(string StrIds, string PalladiumAccountNumber, int IsActiveTab)
        {
            var ids = (StrIds ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries).Select(id => long.Parse(id.Trim(), CultureInfo.InvariantCulture)).ToList();
            using (var db = Open(true))
            {
                foreach (long id in ids)
                    db.Execute("UPDATE tblYodleeTransactions SET IsProcessed = @SQProcessed WHERE Id = @SQId AND PalladiumBankAccount = @SQBank", new { SQProcessed = IsActiveTab == 0, SQId = id, SQBank = PalladiumAccountNumber });
                db.Commit();
            }
            return Success;
        }

        public string UpdateYodleeOpeningBalance(decimal openingBalance, string palladiumAccountNumber)
        {
            using (var db = Open(true))
            {
                if (db.Execute("UPDATE tblYodleeOpeningBalance SET OpeningBalance = @SQBalance WHERE PalladiumBankAccount = @SQBank", new { SQBalance = openingBalance, SQBank = palladiumAccountNumber }) == 0)
                    db.Execute("INSERT INTO tblYodleeOpeningBalance (PalladiumBankAccount, OpeningBalance, RetrivedDate) VALUES (@SQBank, @SQBalance, GETDATE())", new { SQBalance = openingBalance, SQBank = palladiumAccountNumber });
                db.Commit();
            }
            return Success;
        }

        /// <summary>
        /// Keeps the feed's posted lines for review, in one transaction: lines still pending at the
        /// bank wait for a later synchronisation, lines of another status or without a reference
        /// are left out, as are lines kept before (same feed account and reference). The set-up's
        /// last statement date moves to the newest line, its first import date is set once.
        /// </summary>
        public Task<YodleeStatementImportResult> ImportTransactionsAsync(YodleeStatementImportRequest request, CancellationToken cancellationToken)
        {
            if (request == null) throw new ArgumentNullException(nameof(request));
            return Task.Run(() =>
            {
                var transactions = request.Transactions ?? new List<YodleeStatementTransaction>();
                var result = new YodleeStatementImportResult { FetchedCount = transactions.Count };
                using (var db = Open(true))
                {
                    int bankId = db.Scalar<int>("SELECT ISNULL(IdBank, 0) FROM tblYodleeBankConfig WHERE Id = @SQId", new { SQId = request.ConfigurationId });
                    string accountId = db.Scalar<string>("SELECT AccountId FROM tblYodleeBankConfig WHERE Id = @SQId", new { SQId = request.ConfigurationId });
                    var seen = new HashSet<string>();
                    foreach (var line in transactions)
                    {
                        cancellationToken.ThrowIfCancellationRequested();
                        string status = (line.Status ?? "").Trim().ToUpperInvariant();
                        if (status == "PENDING") { result.PendingStatusSkippedCount++; continue; }
                        if (status != "POSTED" || string.IsNullOrEmpty(line.Reference) || line.TransactionDate == null) { result.UnsupportedStatusSkippedCount++; continue; }
                        if (!seen.Add(line.Reference) || db.Scalar<int>("SELECT COUNT(*) FROM tblYodleeTransactions WHERE AccountNumber = @SQAccount AND Reference = @SQReference",
                                new { SQAccount = request.YodleeAccountNumber, SQReference = line.Reference }) > 0)
                        { result.DuplicateSkippedCount++; continue; }
                        byte type = string.Equals(line.TransactionType, "DEBIT", StringComparison.OrdinalIgnoreCase) ? Debit : Credit;
                        db.Execute("INSERT INTO tblYodleeTransactions (ConfigurationId, AccountNumber, PalladiumBankAccount, AccountId, bankId, Reference, TransactionDate, StatementDescription, Amount, TransactionType, RetrivedDate, IsProcessed) " +
                            "VALUES (@SQConfig, @SQAccount, @SQBank, @SQAccountId, @SQBankId, @SQReference, @SQDate, @SQDesc, @SQAmount, @SQType, @SQRetrieved, 0)",
                            new { SQConfig = request.ConfigurationId, SQAccount = request.YodleeAccountNumber, SQBank = request.PalladiumAccountNumber, SQAccountId = accountId, SQBankId = bankId, SQReference = line.Reference,
                                SQDate = line.TransactionDate, SQDesc = line.Description, SQAmount = Math.Abs(line.Amount), SQType = type, SQRetrieved = request.RetrievedAt });
                        result.ImportedCount++;
                    }
                    db.Execute("UPDATE tblYodleeBankConfig SET LastStatementDate = ISNULL((SELECT MAX(TransactionDate) FROM tblYodleeTransactions WHERE ConfigurationId = @SQId), LastStatementDate), " +
                        "FirstImportDate = ISNULL(FirstImportDate, (SELECT MIN(RetrivedDate) FROM tblYodleeTransactions WHERE ConfigurationId = @SQId)) WHERE Id = @SQId", new { SQId = request.ConfigurationId });
                    db.Commit();
                }
                return result;
            }, cancellationToken);
        }
    }
}
