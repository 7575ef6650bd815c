/*
 * Turns a bound value into a resource by treating it as a key into the application's merged
 * resource dictionaries.
 */
using System;
using System.Globalization;
using System.Windows;
using System.Windows.Data;

namespace Palladium.Themes.Helper
{
    public class KeyToResourceConverter : DependencyObject, IValueConverter
    {
        /// <summary>
        /// A null value becomes an empty string, which yields null.
        /// </summary>
        public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
        {
            return ThemeUtility.GetResourceByKeyOfType(System.Convert.ToString(value));
        }

        /// <summary>
        /// Returns the value unchanged.
        /// </summary>
        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            return value;
        }
    }
}
