// 012's ReceiptsDB on its local path, on a CreateDB company database on the SQL Server stand-in: a
// receipt settles an invoice and posts a balanced journal through the shared JournalPosting.
using System;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using NorreLio.Palladium.Common.Settings;
using InvalidUserOperationException = Palladium.Common.Helpers.InvalidUserOperationException;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.AccountsReceivable
{
    /// <summary>
    /// Shares the SqlServer collection and its fixture, so it does not run in parallel with the
    /// other repository classes.
    /// </summary>
    [Collection("SqlServer")]
    public class ReceiptsRepositoryTests
    {
        /// <summary>
        /// Connection string shared by Run and Value.
        /// </summary>
        readonly string _cnnString;

        /// <summary>
        /// Debtors 1100 and current earnings 3900 both start at 115, matching C1's one unsettled
        /// invoice of 115. Bank 1000 and deposits 2100 start at 0. The link flags mark receivables,
        /// deposits, discount and earnings accounts.
        /// </summary>
        public ReceiptsRepositoryTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
            Run("INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance, bitLinkAR, bitLinkDeposit, bitLinkSalesDisc, bitLinkCEarnings) VALUES " +
                "('1000', 'Bank', 1, 0, 0, 0, 0, 0, 0), ('1100', 'Debtors', 1, 0, 115, 1, 0, 0, 0), ('2100', 'Deposits', 2, 0, 0, 0, 1, 0, 0), ('4900', 'Discount allowed', 5, 0, 0, 0, 0, 1, 0), ('3900', 'Current earnings', 3, 0, 115, 0, 0, 0, 1);" +
                "INSERT INTO tblCustomers (strCustName, strCustDesc) VALUES ('C1', 'Cash Customer');" +
                "INSERT INTO tblCustTrans (lngCustTrID, strCustName, strInvDocID, dteJournalDate, intTransType, decInvAmount, bitSettled) VALUES (1, 'C1', 'INV1', '2026-03-01', 1, 115, 0);" +
                "INSERT INTO tblCustTransDT (lngCustTrID, dteJournalDate, decAmount, intTransType, bitReversed) VALUES (1, '2026-03-01', 115, 1, 0)");
        }

        /// <summary>
        /// Executes a batch on its own connection for its side effects only.
        /// </summary>
        void Run(string sql)
        {
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Convert.ChangeType turns the scalar into T: a decimal for SUM and balances, an int for
        /// COUNT(*).
        /// </summary>
        T Value<T>(string sql)
        {
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return (T)Convert.ChangeType(cmd.ExecuteScalar(), typeof(T));
            }
        }

        /// <summary>
        /// Builds a receipt for C1 into bank account 1000, numbered from prefix RC with next number
        /// 1. It carries the one invoice row, and only the total varies between calls.
        /// </summary>
        ReceiptsHelper Receipt(decimal total, ReceiptsCustomerEntity invoice) => new ReceiptsHelper
        {
            CustNumber = "C1", DocumentDate = new DateTime(2026, 3, 10), Account = "1000", Total = total, RCNumber = "RC", NextRCNumber = 1, PL_oCurrentUser = "ANN",
            ReceiptGridData = new ObservableCollection<ReceiptsCustomerEntity> { invoice },
        };

        [Fact]
        public async Task ReceiptSettlesTheInvoiceWithABalancedJournalAndItsReversalOpensItAgain()
        {
            var db = new ReceiptsDB();
            // The one open invoice comes back at its full 115.
            var invoice = (await db.GetReceiptsData("C1", new DateTime(2026, 3, 10), "", false)).Single();
            Assert.Equal(115m, invoice.Amount);

            // 110 paid plus 5 discount settles the 115. The receipt's 150 total leaves 150 − 110 =
            // 40 over.
            invoice.ReceiptAmount = 110m;
            invoice.DiscTaken = 5m;
            var receipt = await db.ReceiptRecord(Receipt(150m, invoice));

            // The source document is the prefix plus NextRCNumber.
            Assert.Equal("RC1", receipt.SourceDoc);
            // The settled invoice drops out of the open list.
            Assert.Empty(await db.GetReceiptsData("C1", new DateTime(2026, 3, 10), "", false));
            long journal = await db.GetJournalIdFromCode(receipt.PayID);
            // The receipt's journal lines must net to zero.
            Assert.Equal(0m, Value<decimal>("SELECT SUM(decAmount) FROM tblJournalEnt WHERE lngJourID = " + journal));
            // The bank gets the full 150 and debtors fall 115 → 0. Deposits take the 40 excess,
            // and current earnings drop by the 5 discount, 115 → 110.
            Assert.Equal(150m, Value<decimal>("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1000'"));
            Assert.Equal(0m, Value<decimal>("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1100'"));
            Assert.Equal(40m, Value<decimal>("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '2100'"));
            Assert.Equal(110m, Value<decimal>("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '3900'"));

            // Reversing on the next day reopens the invoice at 115 and takes the bank back to 0.
            await db.ProcessReversal(new ReceiptsHelper { PayID = receipt.PayID, DocumentDate = new DateTime(2026, 3, 11) });
            Assert.Equal(115m, (await db.GetReceiptsData("C1", new DateTime(2026, 3, 11), "", false)).Single().Amount);
            Assert.Equal(0m, Value<decimal>("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1000'"));
            // A second reversal of the same receipt is refused.
            await Assert.ThrowsAsync<InvalidUserOperationException>(() => db.ProcessReversal(new ReceiptsHelper { PayID = receipt.PayID }));
        }

        [Fact]
        public async Task ReceiptApplyingMoreThanItsTotalOrToAnUnknownAccountKeepsNothing()
        {
            var db = new ReceiptsDB();
            var invoice = (await db.GetReceiptsData("C1", new DateTime(2026, 3, 10), "", false)).Single();
            invoice.ReceiptAmount = 115m;
            // Applying 115 against a total of 100 is refused.
            await Assert.ThrowsAsync<InvalidUserOperationException>(() => db.ReceiptRecord(Receipt(100m, invoice)));

            // An account number that is not seeded raises AccountNotFoundException.
            var unknownBank = Receipt(115m, invoice);
            unknownBank.Account = "9999";
            await Assert.ThrowsAsync<AccountNotFoundException>(() => db.ReceiptRecord(unknownBank));
            // Neither failed receipt leaves a payment or journal row, and the invoice stays open
            // at 115.
            Assert.Equal(0, Value<int>("SELECT COUNT(*) FROM tblCustPay"));
            Assert.Equal(0, Value<int>("SELECT COUNT(*) FROM tblJournal"));
            Assert.Equal(115m, (await db.GetReceiptsData("C1", new DateTime(2026, 3, 10), "", false)).Single().Amount);
        }

        [Fact]
        public async Task TaxTheCustomerWithheldSettlesThePartOfTheInvoiceTheBankDidNotGet()
        {
            // Adds account 1400 and tax code WHT at 15%. Its tax name links it to 1400 as the
            // sales account.
            Run("INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance) VALUES ('1400', 'Withholding tax receivable', 1, 0, 0);" +
                "INSERT INTO tblTaxCodeExt (strTaxCode, strTaxName, decRate) VALUES ('WHT', 'Withholding', 15); INSERT INTO tblTaxDef (strTaxName, intSalesAcct) VALUES ('Withholding', '1400')");
            var db = new ReceiptsDB();
            var invoice = (await db.GetReceiptsData("C1", new DateTime(2026, 3, 10), "", false)).Single();
            // The bank gets 100 and the 15 withheld is passed as a negative WithholdTaxAmt.
            // Together, 100 + 15 settles the 115 invoice.
            invoice.ReceiptAmount = 115m;
            var receipt = Receipt(100m, invoice);
            receipt.WithholdTaxAmt = -15m;
            receipt.SelectedWTTaxCode = "WHT";
            await db.ReceiptRecord(receipt);

            Assert.Empty(await db.GetReceiptsData("C1", new DateTime(2026, 3, 10), "", false));
            // The bank holds 100 and 1400 holds 15. Deposits stay at 0, so nothing counts as
            // overpaid.
            Assert.Equal(100m, Value<decimal>("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1000'"));
            Assert.Equal(15m, Value<decimal>("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1400'"));
            Assert.Equal(0m, Value<decimal>("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '2100'"));
        }
    }
}
