/*
 * Formats a number as currency text for a multi-binding, using CommonProperties.oCurrencyFormat
 * with a format string taken from the second bound value. With four values, the third acts as a
 * flag that picks between the first and fourth numbers. Any other count yields null. ConvertBack
 * performs no reverse conversion and returns null.
 */
using System;
using System.Windows;
using System.Windows.Data;
using System.Windows.Threading;

// Namespace Declaration
namespace Palladium.ViewModels.HelperClasses
{
    public class NumberToCurrencyConverter : IMultiValueConverter
    {
        public object Convert(object[] value, System.Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            try
            {
                decimal Val;
                string Fmt;

                if (value.Length == 2)
                {
                    Val = System.Convert.ToDecimal(value[0]);
                    Fmt = value[1].ToString();
                    return CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Val, Fmt);
                }
                else if (value.Length == 4)
                {
                    if (value[2] == null)
                        return (null);
                    // For example, [10, fmt, true, 25] formats 25 and [10, fmt, false, 25] formats
                    // 10; a null flag returns null before any conversion.
                    Val = System.Convert.ToDecimal(System.Convert.ToBoolean(value[2]) ? value[3] : value[0]);
                    Fmt = value[1].ToString();
                    return CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Val, Fmt);
                }
                else
                    return null;
            }
            catch (Exception Ex)
            {
                // Any failure, such as a value that cannot become a decimal, returns the input
                // array itself instead of formatted text.
                return value;
            }
        }

        public object[] ConvertBack(object value, Type[] targetTypes, object parameter, System.Globalization.CultureInfo culture)
        {
            return null;
        }
    }
}
