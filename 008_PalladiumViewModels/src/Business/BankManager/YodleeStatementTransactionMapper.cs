/*
 * Turns a service Transaction into a YodleeStatementTransaction. Null input gives an empty result,
 * a missing amount becomes zero, missing text fields become empty strings, and the reference is
 * the ID as text only when it is positive.
 */
using System;
using System.Globalization;
using Palladium.Entities.Yodlee;
using Palladium.ViewModels.YodleeIntegrationService;

namespace Palladium.ViewModels.Business.BankManager
{
    internal static class YodleeStatementTransactionMapper
    {
        internal static YodleeStatementTransaction Map(Transaction transaction)
        {
            if (transaction == null)
            {
                return new YodleeStatementTransaction();
            }

            DateTime parsedTransactionDate;
            // transactionDate is used when present and date otherwise; text that fails the
            // invariant-culture parse leaves TransactionDate null.
            var hasDate = DateTime.TryParse(transaction.transactionDate ?? transaction.date, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, out parsedTransactionDate);

            return new YodleeStatementTransaction
            {
                Reference = transaction.id > 0 ? transaction.id.ToString(CultureInfo.InvariantCulture) : string.Empty,
                Status = transaction.status ?? string.Empty,
                TransactionDate = hasDate ? parsedTransactionDate : (DateTime?)null,
                Amount = transaction.amount == null ? 0m : Convert.ToDecimal(transaction.amount.amount, CultureInfo.InvariantCulture),
                TransactionType = transaction.baseType ?? string.Empty,
                Description = transaction.description?.original ?? string.Empty
            };
        }
    }
}
