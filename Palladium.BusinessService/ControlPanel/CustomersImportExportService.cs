using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// Exporting and importing the customers (tblCustomers): the customer's number is strCustName,
    /// its name strCustDesc. With control accounts allowed (tblCoOpts.bitAllowControlAccAR) a
    /// customer carries its own AR and deposit accounts, and moving one moves its balance by journal.
    /// </summary>
    public class CustomersImportExportService : ServiceBase
    {
        private const string Map = "strCustName=CustomerNumber,strCustDesc=CustomerName,intGLNumberAR=ARAccount,intGLNumberDeposit=DepositAccount,imgPicture=Picture,intDept=Department,uID=";
        // The balances, open orders and purchase totals belong to the transactions, not to an import.
        private const string ImportMap = Map + ",decBalDue=,decBalDueF=,decOpenOrders=,decOpenOrdersF=,decYTDPurch=,decYTDPurchF=,dteUpdated=";

        public IEnumerable<CustomerEntity> GetCustomersData() => Query<CustomerEntity>("SELECT * FROM tblCustomers ORDER BY strCustName", null, Map);

        /// <summary>The rows in one transaction: "Success: rows", or the first refused row's "Error n: message" with nothing kept.</summary>
        public string ImportCustomers(ObservableCollection<CustomerEntity> customersEntities, string homeCurrency)
        {
            int row = 0;
            using (var db = Open(true))
            {
                foreach (CustomerEntity customer in customersEntities)
                {
                    string result = ImportCustomer(db, customer, homeCurrency, ++row);
                    if (!result.StartsWith(Success)) return result;
                }
                db.Commit();
            }
            return "Success: " + row;
        }

        /// <summary>One row: "Success: 1" added, "Success: 0" updated, "Error n: message" refused (547: an account that does not exist).</summary>
        public string ImportCustomers(CustomerEntity customersEntities, string homeCurrency, int itemIndex)
        {
            using (var db = Open(true))
            {
                string result = ImportCustomer(db, customersEntities, homeCurrency, itemIndex);
                if (result.StartsWith(Success)) db.Commit();
                return result;
            }
        }

        private static string ImportCustomer(Db db, CustomerEntity customer, string homeCurrency, int row)
        {
            if (string.IsNullOrEmpty(customer.Currency)) customer.Currency = homeCurrency;
            string missing = ControlAccounts.Missing(db, customer.ARAccount, customer.DepositAccount);
            if (missing != null)
                return "Error 547: row " + row + ", " + customer.CustomerNumber + ": the account " + missing + " does not exist.";
            try
            {
                return "Success: " + (db.Upsert("tblCustomers", "strCustName", customer, ImportMap) ? "1" : "0");
            }
            catch (SqlException ex)
            {
                return "Error " + ex.Number + ": row " + row + ", " + ex.Message;
            }
        }

        /// <summary>The linked AR and customer deposit accounts (bitLinkAR, bitLinkDeposit).</summary>
        public Tuple<string, string> GetDefaultAccountsForARDeposit()
        {
            using (var db = Open())
                return Tuple.Create(JournalPosting.LinkedAccount(db, "AR"), JournalPosting.LinkedAccount(db, "Deposit"));
        }

        public bool IsAllowControlAccAR() => Scalar<bool>("SELECT TOP 1 ISNULL(bitAllowControlAccAR, 0) FROM tblCoOpts");

        /// <summary>The customers' accounts, of the customers named (all when none are named).</summary>
        public List<CustomerEntity> GetCustomersWithAccountNumbers(string[] arrayCustNames = null)
        {
            return Query<CustomerEntity>("SELECT strCustName, strCustDesc, intGLNumberAR, intGLNumberDeposit FROM tblCustomers WHERE @SQAll = 1 OR strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQNames, ',')) ORDER BY strCustName",
                new { SQAll = arrayCustNames == null, SQNames = string.Join(",", arrayCustNames ?? new string[0]) }, Map);
        }

        /// <summary>The customer's open amount on its AR account (type 3: every transaction but deposits) or its deposit account (4: deposits).</summary>
        public decimal GetCustomerDueBalance(string strCustName, int intAccountType)
        {
            return Scalar<decimal>("SELECT ISNULL(SUM(tblCustTransDT.decAmount), 0) FROM tblCustTransDT INNER JOIN tblCustTrans ON tblCustTransDT.lngCustTrID = tblCustTrans.lngCustTrID " +
                "WHERE tblCustTransDT.bitReversed = 0 AND ((@SQDeposit = 0 AND tblCustTrans.intTransType <> 2) OR (@SQDeposit = 1 AND tblCustTrans.intTransType = 2)) AND tblCustTrans.strCustName = @SQCustName",
                new { SQCustName = strCustName, SQDeposit = intAccountType == CustomerDepositPicker });
        }

        /// <summary>The date of the last journal on the customer's AR (or deposit) account.</summary>
        public DateTime? GetCustomerJournalDate(string strCustName, int intAccountType)
        {
            string column = intAccountType == CustomerDepositPicker ? "intGLNumberDeposit" : "intGLNumberAR";
            return Scalar<DateTime?>("SELECT MAX(tblJournal.dteJournalDate) FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT " + column + " FROM tblCustomers WHERE strCustName = @SQCustName)",
                new { SQCustName = strCustName });
        }

        private const int CustomerDepositPicker = 4;

        /// <summary>Per customer whose account changed, one journal moving its balance from the old account (blank: the linked one) to the new.</summary>
        public void CreateJournalEntriesToBalanceAccounts(List<CustomerEntity> updatedCustomerEntities, List<CustomerEntity> oldCustomerEntities)
        {
            using (var db = Open(true))
            {
                Tuple<string, string> defaults = Tuple.Create(JournalPosting.LinkedAccount(db, "AR"), JournalPosting.LinkedAccount(db, "Deposit"));
                foreach (CustomerEntity customer in updatedCustomerEntities.GroupBy(c => c.CustomerNumber).Select(g => g.First()))
                {
                    CustomerEntity old = oldCustomerEntities.FirstOrDefault(o => o.CustomerNumber == customer.CustomerNumber);
                    ControlAccounts.Move(db, customer.CustomerNumber, Or(old?.ARAccount, defaults.Item1), Or(customer.ARAccount, defaults.Item1), customer.ARAccountBalance, customer.ARJournalDate);
                    ControlAccounts.Move(db, customer.CustomerNumber, Or(old?.DepositAccount, defaults.Item2), Or(customer.DepositAccount, defaults.Item2), customer.DepositAccountBalance, customer.DepositJournalDate);
                }
                db.Commit();
            }
        }

        private static string Or(string account, string fallback) => string.IsNullOrWhiteSpace(account) ? fallback : account;

        /// <summary>Flags the accounts the customers now use as control accounts, and frees the ones no customer uses any more.</summary>
        public void UpdateAccountsFlags(List<CustomerEntity> customerEntities, List<CustomerEntity> updatedCustomerEntities, List<CustomerEntity> oldCustomerEntities)
        {
            var used = customerEntities.Concat(updatedCustomerEntities).SelectMany(c => new[] { c.ARAccount, c.DepositAccount });
            var old = oldCustomerEntities.SelectMany(c => new[] { c.ARAccount, c.DepositAccount });
            using (var db = Open(true))
            {
                ControlAccounts.Flag(db, used, old, "SELECT COUNT(*) FROM tblCustomers WHERE intGLNumberAR = @SQAccount OR intGLNumberDeposit = @SQAccount");
                db.Commit();
            }
        }

        /// <summary>The linked AR and deposit accounts stay flagged as control accounts.</summary>
        public void CheckARDepositFlagUpdatedCorrectly(string strDefaultARAccount, string strDefaultDepositAccount)
        {
            Execute("UPDATE tblAccounts SET bitIsLinkedAccount = 1 WHERE intGLNumber IN (@SQAR, @SQDeposit)", new { SQAR = strDefaultARAccount ?? string.Empty, SQDeposit = strDefaultDepositAccount ?? string.Empty });
        }

        /// <summary>Writes the customers' accounts back as the entities hold them.</summary>
        public void SetCustomersAccountsToDefaultAccounts(List<CustomerEntity> customerEntities) => UpdateCustomersAccounts(customerEntities);

        public void UpdateCustomersAccounts(List<CustomerEntity> customerEntities)
        {
            using (var db = Open(true))
            {
                foreach (CustomerEntity customer in customerEntities)
                    db.Execute("UPDATE tblCustomers SET intGLNumberAR = @SQAR, intGLNumberDeposit = @SQDeposit WHERE strCustName = @SQCustName",
                        new { SQAR = customer.ARAccount, SQDeposit = customer.DepositAccount, SQCustName = customer.CustomerNumber });
                db.Commit();
            }
        }
    }

    /// <summary>The customers' and vendors' own control accounts.</summary>
    internal static class ControlAccounts
    {
        /// <summary>The first of the accounts given that tblAccounts does not hold (null: all exist).</summary>
        public static string Missing(Db db, params string[] accounts)
        {
            return accounts.Where(a => !string.IsNullOrWhiteSpace(a))
                .FirstOrDefault(a => db.Scalar<int>("SELECT COUNT(*) FROM tblAccounts WHERE intGLNumber = @SQAccount", new { SQAccount = a }) == 0);
        }

        /// <summary>One journal on the date: debit the new account, credit the old one, by the balance (a credit balance the other way).</summary>
        public static void Move(Db db, string party, string oldAccount, string newAccount, decimal balance, DateTime date)
        {
            if (balance == 0 || oldAccount == newAccount || string.IsNullOrEmpty(oldAccount) || string.IsNullOrEmpty(newAccount)) return;
            var journal = new JournalPosting(db, date == DateTime.MinValue ? DateTime.Today : date, JournalPosting.ModuleGeneral, 0, "Import", party + ": balance moved from " + oldAccount + " to " + newAccount);
            journal.Add(newAccount, Math.Abs(balance), balance < 0);
            journal.Add(oldAccount, Math.Abs(balance), balance > 0);
            journal.Post();
        }

        /// <summary>Flags the used accounts as linked; an old account none of the parties uses any more (count query) and no link flag holds is freed.</summary>
        public static void Flag(Db db, IEnumerable<string> used, IEnumerable<string> old, string usedCount)
        {
            foreach (string account in used.Where(a => !string.IsNullOrWhiteSpace(a)).Distinct())
                db.Execute("UPDATE tblAccounts SET bitIsLinkedAccount = 1 WHERE intGLNumber = @SQAccount", new { SQAccount = account });
            foreach (string account in old.Where(a => !string.IsNullOrWhiteSpace(a)).Distinct())
                if (db.Scalar<int>(usedCount, new { SQAccount = account }) == 0)
                    db.Execute("UPDATE tblAccounts SET bitIsLinkedAccount = 0 WHERE intGLNumber = @SQAccount AND ISNULL(bitLinkAR, 0) = 0 AND ISNULL(bitLinkDeposit, 0) = 0 AND ISNULL(bitLinkAP, 0) = 0 AND ISNULL(bitLinkPrePay, 0) = 0", new { SQAccount = account });
        }
    }
}
