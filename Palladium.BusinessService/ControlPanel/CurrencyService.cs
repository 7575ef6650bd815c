/*
 * Reads and maintains the company's currencies, the dictionary of known currencies and the dated
 * exchange rates. Currency rows go through Upsert keyed by strCurrency, using a column map shared
 * with SplitPaymentsService. Exchange rates are keyed by currency and date and are changed with
 * plain statements. Deleting a currency removes its rates in the same transaction.
 */
using System;
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// The company's currencies (tblCurrency), the list of known currencies they are picked from
    /// (tblCurrencyDict) and the dated exchange rates (tblCurrencyExc).
    /// </summary>
    public class CurrencyService : ServiceBase
    {
        /// <summary>
        /// Taken from SplitPaymentsService so both services map tblCurrency's columns to the same
        /// properties.
        /// </summary>
        private const string Map = SplitPaymentsService.CurrencyMap;

        /// <summary>
        /// Returns active currencies only; a NULL bitInactive counts as active.
        /// </summary>
        public IEnumerable<CurrencyEntity> GetCurrenciesADO() => Query<CurrencyEntity>("SELECT * FROM tblCurrency WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strCurrency", null, Map);

        /// <summary>The currency with its latest exchange rate and that rate's date (tblCurrencyExc).</summary>
        public CurrencyEntity GetCurrencyDetailsByCur(string currency) => Single<CurrencyEntity>("SELECT tblCurrency.*, (SELECT TOP 1 decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency ORDER BY dteDate DESC) AS ExRate, (SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency) AS ExTime FROM tblCurrency WHERE strCurrency = @SQCurrency", new { SQCurrency = currency }, Map) ?? new CurrencyEntity();

        public IEnumerable<CurrencyEntity> GetAllCurrencies() => Query<CurrencyEntity>("SELECT * FROM tblCurrency ORDER BY strCurrency", null, Map);

        public string AddCurrency(CurrencyEntity CurrencyEntity)
        {
            using (var db = Open(true))
            {
                // When Upsert reports false the method throws, so Commit is never reached; the
                // message treats that case as a currency that already exists.
                if (!db.Upsert("tblCurrency", "strCurrency", CurrencyEntity, Map))
                    throw new InvalidOperationException("The currency " + CurrencyEntity.CurrencyCode + " already exists.");
                db.Commit();
            }
            return Success;
        }

        public string EditCurrency(CurrencyEntity currencyEntity)
        {
            // Writes without a transaction and without checking Upsert's result.
            Upsert("tblCurrency", "strCurrency", currencyEntity, Map);
            return Success;
        }

        /// <summary>Removes the currency with its rates; the home currency stays.</summary>
        public bool DeleteCurrency(string currencyCode)
        {
            using (var db = Open(true))
            {
                // Rates are deleted first, in the same transaction as the currency.
                db.Execute("DELETE FROM tblCurrencyExc WHERE strCurrency = @strCurrency", new { strCurrency = currencyCode });
                // A row with bitHome set is never deleted here; its rates are still removed by the
                // statement above, and false is returned.
                int rows = db.Execute("DELETE FROM tblCurrency WHERE strCurrency = @strCurrency AND ISNULL(bitHome, 0) = 0", new { strCurrency = currencyCode });
                db.Commit();
                // True only when the currency row itself was removed.
                return rows > 0;
            }
        }

        public IEnumerable<CurrencyEntity> GetCurrencyDictionaryList() => Query<CurrencyEntity>("SELECT * FROM tblCurrencyDict ORDER BY strCurrency", null, Map);

        public string AddCurrencyDict(CurrencyEntity CurrencyEntity)
        {
            // Adds the dictionary entry, or overwrites the one with the same strCurrency.
            Upsert("tblCurrencyDict", "strCurrency", CurrencyEntity, Map);
            return Success;
        }

        /// <summary>
        /// Maps tblCurrencyExc's strCurrency and dteDate to Currency and ExchangeDate for the
        /// reads.
        /// </summary>
        private const string ExcMap = "strCurrency=Currency,dteDate=ExchangeDate";

        /// <summary>
        /// Lists each currency's rates newest first.
        /// </summary>
        public IEnumerable<CurrencyExcEntity> GetCurrencyExchangeList() => Query<CurrencyExcEntity>("SELECT * FROM tblCurrencyExc ORDER BY strCurrency, dteDate DESC", null, ExcMap);

        public string AddCurrencyExchange(CurrencyExcEntity currencyExcEntity)
        {
            // Nothing here checks for an existing rate on the same date.
            Execute("INSERT INTO tblCurrencyExc (strCurrency, dteDate, decRate, decMinRate, decMaxRate) VALUES (@strCurrency, @dteDate, @decRate, @decMinRate, @decMaxRate)",
                new { strCurrency = currencyExcEntity.Currency, dteDate = currencyExcEntity.ExchangeDate, decRate = currencyExcEntity.Rate, decMinRate = currencyExcEntity.MinRate, decMaxRate = currencyExcEntity.MaxRate });
            return Success;
        }

        public string EditCurrencyExchange(CurrencyExcEntity currencyEntity, DateTime oldExcDate)
        {
            // The rate is found by its old date, so the date itself can be moved.
            Execute("UPDATE tblCurrencyExc SET dteDate = @dteDate, decRate = @decRate, decMinRate = @decMinRate, decMaxRate = @decMaxRate WHERE strCurrency = @strCurrency AND dteDate = @dteOld",
                new { strCurrency = currencyEntity.Currency, dteDate = currencyEntity.ExchangeDate, decRate = currencyEntity.Rate, decMinRate = currencyEntity.MinRate, decMaxRate = currencyEntity.MaxRate, dteOld = oldExcDate });
            return Success;
        }

        public bool DeleteCurrencyExchange(string currency, DateTime exchangeDateTime)
        {
            // True when a rate with that currency and that exact date was removed.
            return Execute("DELETE FROM tblCurrencyExc WHERE strCurrency = @strCurrency AND dteDate = @dteDate", new { strCurrency = currency, dteDate = exchangeDateTime }) > 0;
        }

        /// <summary>Saves when the currency's rate is fetched automatically (days, time, retries).</summary>
        public string EditCurrencyAutoUpdate(CurrencyEntity currencyEntity)
        {
            // Writes the whole entity the same way EditCurrency does, auto-update settings
            // included.
            Upsert("tblCurrency", "strCurrency", currencyEntity, Map);
            return Success;
        }
    }
}
