using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// Formats and parses amounts using per-currency symbols and 0 to 2 decimal places.
    /// </summary>
    public class CurrencyFormat
    {
        List<CurrencyEntity> currencies;
        CurrencyDB _currencyDB;

        public CurrencyFormat()
        {
            _currencyDB = new CurrencyDB();
            // ReLoadObject is async void and not awaited, so currencies may be null on first use;
            // the formatting call then falls back to its default output.
            ReLoadObject();
        }

        internal async void ReLoadObject()
        {
            try
            {
                var entities = await _currencyDB.CurrencyList();
                currencies = entities.ToList();
            }
            catch (Exception)
            {
                // A failed load leaves the list unset; formatting then uses its default output.
            }
        }

        /// <summary>
        /// This Function formats the value passed into it based on passed currency code.
        /// This function uses the class level list of currencies to get the consequent information of the currency.
        /// </summary>
        /// <param name="numberToFormat">The Value that is intended to be formatted.</param>
        /// <param name="currencyCode">The <see cref="Palladium.Entities.CurrencyEntity.CurrencyCode"/></param>
        /// <returns>Returns the Value of numberToFormat parameter as a Formatted string.</returns>
        internal string FormatNumberToCurrency(decimal numberToFormat, string currencyCode)
        {
            try
            {
                var curr = currencies.Where(c => c.CurrencyCode == currencyCode).FirstOrDefault();

                // Unknown currency codes give null here, which also ends in the fallback format.
                if (curr.DecimalPlaces > 2 || curr.DecimalPlaces < 0)
                    throw new System.ArgumentException(ExceptionMessage.CurrDecimalsInvalidMessage);

                string format = "";
                Boolean _isNegative = false;
                // Defaults are written back into the cached entity and persist for later calls.
                if (string.IsNullOrEmpty(curr.ThousandSymbol))
                {
                    curr.ThousandSymbol = ",";
                }
                if (string.IsNullOrEmpty(curr.DecimalSymbol))
                {
                    curr.DecimalSymbol = ".";
                }

                decimal val = Math.Round(numberToFormat, (Int32)curr.DecimalPlaces);

                if (val < 0)
                {
                    val *= -1;
                    _isNegative = true;
                }

                decimal beforeDecimal = Math.Truncate(val);
                // Fraction expressed in hundredths: 1234.5 gives afterDecimal 50 and output
                // "1,234.50" before the symbol.
                decimal afterDecimal = (val - beforeDecimal) * 100;
                string remainingPart = Convert.ToString(beforeDecimal);

                // Groups digits in threes from the right: "1234567" becomes "1,234,567".
                while (!string.IsNullOrEmpty(remainingPart))
                {
                    if (remainingPart.Length > 3)
                    {
                        if (string.IsNullOrEmpty(format))
                        {
                            format = remainingPart.Substring(remainingPart.Length - 3, 3);
                            remainingPart = remainingPart.Substring(0, remainingPart.Length - 3);
                        }
                        else
                        {
                            format = remainingPart.Substring(remainingPart.Length - 3, 3) + curr.ThousandSymbol + format;
                            remainingPart = remainingPart.Substring(0, remainingPart.Length - 3);
                        }
                    }
                    else if ((remainingPart.Length > 0) && (format.Length == 0))
                    {
                        format = remainingPart;
                        remainingPart = "";
                    }
                    else if (remainingPart.Length > 0)
                    {
                        format = remainingPart + curr.ThousandSymbol + format;
                        remainingPart = "";
                    }
                }

                string valueAfterDecimal = afterDecimal.ToString("00");
                if (curr.DecimalPlaces == 2)
                {
                    format = format + curr.DecimalSymbol + valueAfterDecimal;
                }
                else if (curr.DecimalPlaces == 1)
                {
                    // One decimal place takes the first digit of the hundredths: 0.3 gives "30"
                    // then "3".
                    format = format + curr.DecimalSymbol + valueAfterDecimal.Substring(0, 1);
                }


                if (!curr.IsTrailing)
                {
                    format = curr.CurrencySymbol + " " + format;
                }
                else
                {
                    format = format + " " + curr.CurrencySymbol;
                }
                if (_isNegative)
                {
                    // The sign goes before the symbol, for example "-$ 5.00".
                    format = "-" + format;
                }
                return format;
            }
            catch (Exception)
            {
                // Any failure returns the culture's default grouping and two decimals without a
                // currency symbol.
                return numberToFormat.ToString("#,##0.00");
            }
        }

        /// <summary>
        /// This Function converts a formatted currency string back to a number based on passed currency code.
        /// This function uses the class level list of currencies to get the consequent information of the currency.
        /// </summary>
        /// <param name="currencyValue">The formatted value that is intended to be converted.</param>
        /// <param name="currency">The <see cref="Palladium.Entities.CurrencyEntity.CurrencyCode"/></param>
        /// <returns>Returns the Value of currencyValue parameter as a decimal.</returns>
        internal decimal FormatCurrencyToNumber(string currencyValue, string currency)
        {
            try
            {
                var selectedCurrency = currencies.Where(c => c.CurrencyCode == currency).FirstOrDefault();
                if (selectedCurrency.DecimalPlaces > 2 || selectedCurrency.DecimalPlaces < 0)
                    throw new System.ArgumentException(ExceptionMessage.CurrDecimalsInvalidMessage);

                Boolean _isNegative = false;
                if (string.IsNullOrEmpty(selectedCurrency.ThousandSymbol))
                {
                    selectedCurrency.ThousandSymbol = ",";
                }
                if (string.IsNullOrEmpty(selectedCurrency.DecimalSymbol))
                {
                    selectedCurrency.DecimalSymbol = ".";
                }
                // Expects the same layout that FormatNumberToCurrency produces: optional leading
                // "-", then the symbol on the configured side.
                string val = currencyValue;

                if (val.StartsWith("-"))
                {
                    val = val.TrimStart('-');
                    _isNegative = true;
                }
                val = val.Replace(selectedCurrency.ThousandSymbol, "");
                // The currency's decimal symbol is mapped to the current culture separator,
                // which is the culture Convert.ToDecimal parses with.
                val = val.Replace(selectedCurrency.DecimalSymbol, Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator);

                if (!selectedCurrency.IsTrailing)
                {
                    // TrimStart removes any leading characters found in the symbol, not the symbol
                    // as a whole; the space after it is left for Convert to accept.
                    val = val.TrimStart(selectedCurrency.CurrencySymbol.ToCharArray());
                }
                else
                {
                    val = val.TrimEnd(selectedCurrency.CurrencySymbol.ToCharArray());
                }
                if (_isNegative)
                {
                    val = '-' + val;
                }
                return Convert.ToDecimal(val);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        internal string ReturnHomeCurrencyName()
        {
            var currency = currencies.Where(x => x.CurrencyCode == SystemVariables.PL_HomeCurrencyCode).Select(x => x.CurrencyName).FirstOrDefault();

            return currency;
        }
    }
}
