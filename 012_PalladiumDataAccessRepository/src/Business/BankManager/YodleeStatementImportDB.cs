/*
 * Reads and updates imported Yodlee bank statement transactions, balances, opening balances and
 * transaction types. Calls go to the remote API when SharedConstants.IsApiAvail is true and to
 * YodleeStatementImportService otherwise. Route values for API GETs pass through Encode, which
 * rejects blank input and percent-escapes the rest. Dates and decimals are formatted with the
 * invariant culture, so the route text does not depend on the machine's locale. Some local calls
 * run on the thread pool through RunLocalAsync with a fresh service per call, while others use the
 * shared service field synchronously on the caller's thread.
 */
using System;
using System.Collections.Generic;
using Palladium.Entities.Project;
using Palladium.BusinessService.Business.BankManager;
using Palladium.Entities.Yodlee;
using Palladium.Common.Services;
using Palladium.Common;
using Palladium.Common.Enums;
using System.Collections;
using System.Linq;

namespace Palladium.DataAccess.Repository.Business.BankManager
{
    public class YodleeStatementImportDB
    {
        /// <summary>
        /// Shared instance used by GetOpeningBalance, GetVirctualOpeningBalance, GetTransactionType
        /// and UpdateYodleeOpeningBalance; the other local calls create their own service in
        /// RunLocalAsync.
        /// </summary>
        private YodleeStatementImportService yodleeStatementImportService;
        public YodleeStatementImportDB()
        {
            yodleeStatementImportService = new YodleeStatementImportService();
        }

        /// <summary>
        /// GetYodleeBankImportStatement method is used to fetch Yodlee AccountTransaction list
        /// </summary>
        public async System.Threading.Tasks.Task<IEnumerable<StatementImportEntity>> GetYodleeBankImportStatement(string YodleeAccountNumber, string PalladiumAccountNumber, int isProcessed, DateTime fromDate, DateTime toDate, decimal openingBalance)
        {
            try
            {
                // Built before the IsApiAvail check, so Encode rejects a blank account number on
                // the local path too. Dates use the round-trip "o" format and are escaped because
                // that text contains colons. openingBalance uses invariant formatting, so 1234.5
                // stays 1234.5 rather than 1234,5 under a comma-decimal culture.
                var routeValues = Encode(YodleeAccountNumber) + "/" + Encode(PalladiumAccountNumber) + "/" + isProcessed.ToString(System.Globalization.CultureInfo.InvariantCulture)
                    + "/" + Encode(fromDate.ToString("o", System.Globalization.CultureInfo.InvariantCulture))
                    + "/" + Encode(toDate.ToString("o", System.Globalization.CultureInfo.InvariantCulture))
                    + "/" + openingBalance.ToString(System.Globalization.CultureInfo.InvariantCulture);
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<StatementImportEntity>.GetResponseAsync("YodleeStatementImport/GetYodleeBankImportStatement/" + routeValues);
                }

                // ToList sits inside the lambda, so the query runs on the background thread and
                // not later, when the caller enumerates.
                return await RunLocalAsync(service =>
                    service.GetYodleeBankImportStatement(
                        YodleeAccountNumber,
                        PalladiumAccountNumber,
                        isProcessed,
                        fromDate,
                        toDate,
                        openingBalance).ToList());
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async System.Threading.Tasks.Task<IEnumerable<BankBalanceEntity>> GetYodleeBankBalance(string PalladiumAccountNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Encode runs only on this path; the local call receives the account number as
                    // given.
                    return await ServiceManager<BankBalanceEntity>.GetResponseAsync(
                        "YodleeStatementImport/GetYodleeBankBalance/" + Encode(PalladiumAccountNumber));
                }

                return await RunLocalAsync(service =>
                    service.GetYodleeBankBalance(PalladiumAccountNumber).ToList());
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// GetYodleeBankLastImportStatement method is used to fetch Yodlee last import date
        /// </summary>
        public async System.Threading.Tasks.Task<IEnumerable<StatementImportEntity>> GetYodleeBankLastImportStatement(string YodleeAccountNumber, string PalladiumAccountNumber)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<StatementImportEntity>.GetResponseAsync("YodleeStatementImport/GetYodleeBankLastImportStatement/" + Encode(YodleeAccountNumber) + "/" + Encode(PalladiumAccountNumber));
                }

                return await RunLocalAsync(service =>
                    service.GetYodleeBankLastImportStatement(YodleeAccountNumber, PalladiumAccountNumber).ToList());
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// GetOpeningBalance method is used to get Opening Balance Amount
        /// </summary>
        public async System.Threading.Tasks.Task<IEnumerable<StatementImportEntity>> GetOpeningBalance(string PalladiumAccountNumber)
        {
            try
            {
                IEnumerable<StatementImportEntity> statementimportRecords;
                if (SharedConstants.IsApiAvail)
                {
                    statementimportRecords = await ServiceManager<StatementImportEntity>.GetResponseAsync("YodleeStatementImport/GetOpeningBalance/" + Encode(PalladiumAccountNumber));
                }
                else
                {
                    // Runs synchronously on the caller's thread through the shared service field,
                    // unlike the RunLocalAsync calls above.
                    statementimportRecords = yodleeStatementImportService.GetOpeningBalance(PalladiumAccountNumber).ToList();
                }
                return statementimportRecords;
            }
            catch (Exception)
            {
                throw;
            }

        }

        public async System.Threading.Tasks.Task<IEnumerable<StatementImportEntity>> GetVirctualOpeningBalance(string PalladiumAccountNumber, DateTime dateTime)
        {
            try
            {
                IEnumerable<StatementImportEntity> statementimportRecords;
                if (SharedConstants.IsApiAvail)
                {
                    // The date goes in as round-trip text with its full time and fractional
                    // seconds, escaped so its colons stay inside the one segment.
                    statementimportRecords = await ServiceManager<StatementImportEntity>.GetResponseAsync("YodleeStatementImport/GetVirctualOpeningBalance/" + Encode(PalladiumAccountNumber) + "/" + Encode(dateTime.ToString("o", System.Globalization.CultureInfo.InvariantCulture)));
                }
                else
                {
                    statementimportRecords = yodleeStatementImportService.GetVirctualOpeningBalance(PalladiumAccountNumber, dateTime).ToList();
                }
                return statementimportRecords;
            }
            catch (Exception)
            {
                throw;
            }

        }

        /// <summary>
        /// GetTransactionType method is used to get Transaction Type
        /// </summary>
        public async System.Threading.Tasks.Task<IEnumerable<TransactionTypeEntity>> GetTransactionType()
        {
            try
            {
                IEnumerable<TransactionTypeEntity> statementimportRecords;
                if (SharedConstants.IsApiAvail)
                {
                    // The API route is named GetYodleeTransactionType, which matches the local
                    // service method rather than this method's name.
                    statementimportRecords = await ServiceManager<TransactionTypeEntity>.GetResponseAsync("YodleeStatementImport/GetYodleeTransactionType");
                }
                else
                {
                    statementimportRecords = yodleeStatementImportService.GetYodleeTransactionType().ToList();
                }
                return statementimportRecords;
            }
            catch (Exception)
            {
                throw;
            }

        }

        /// <summary>
        /// UpdateYodleeProcessedPending method is used Move to Processed and pending
        /// </summary>
        public async System.Threading.Tasks.Task<string> UpdateYodleeProcessedPending(string StrIds, string PalladiumAccountNumber, int IsActiveTab)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The body is the three values joined with slashes rather than route segments,
                    // and Encode is not applied to them.
                    return await ServiceManager<string>.PostResponseAsync("YodleeStatementImport/UpdateYodleeProcessedPending", StrIds + "/" + PalladiumAccountNumber + "/" + IsActiveTab);
                }

                return await RunLocalAsync(service =>
                    service.UpdateYodleeProcessedPending(StrIds, PalladiumAccountNumber, IsActiveTab));
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async System.Threading.Tasks.Task<string> UpdateYodleeOpeningBalance(decimal openingBalance, string palladiumAccountNumber)
        {
            try
            {
                string response;
                if (SharedConstants.IsApiAvail)
                {
                    // For example, openingBalance 1500.75 with account ACC1 is posted as
                    // 1500.75/ACC1, with the invariant culture keeping the decimal point.
                    response = await ServiceManager<string>.PostResponseAsync("YodleeStatementImport/UpdateYodleeOpeningBalance", openingBalance.ToString(System.Globalization.CultureInfo.InvariantCulture) + "/" + palladiumAccountNumber);
                }
                else
                {
                    response = yodleeStatementImportService.UpdateYodleeOpeningBalance(openingBalance, palladiumAccountNumber);
                }
                return response;
            }
            catch (Exception)
            {
                throw;
            }

        }

        /// <summary>
        /// Throws ArgumentException for null, empty or whitespace values before escaping.
        /// EscapeDataString then turns characters such as '/', ':' and spaces into percent escapes,
        /// so each value stays one route segment.
        /// </summary>
        private static string Encode(string value)
        {
            if (string.IsNullOrWhiteSpace(value))
            {
                throw new ArgumentException("A route value is required.", nameof(value));
            }

            return Uri.EscapeDataString(value);
        }

        /// <summary>
        /// Each call builds a new YodleeStatementImportService on a thread-pool thread, so
        /// concurrent calls do not share a service instance. Exceptions from the operation surface
        /// when the returned task is awaited.
        /// </summary>
        private static System.Threading.Tasks.Task<TResult> RunLocalAsync<TResult>(
            Func<YodleeStatementImportService, TResult> operation)
        {
            if (operation == null)
            {
                throw new ArgumentNullException(nameof(operation));
            }

            // A null operation is rejected before any task starts, so that error is thrown
            // synchronously instead of inside the task.
            return System.Threading.Tasks.Task.Run(() => operation(new YodleeStatementImportService()));
        }
    }
}
