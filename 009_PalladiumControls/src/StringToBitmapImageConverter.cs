using System;
using System.Windows.Data;

namespace Palladium.Controls
{
    /// <summary>
    /// Turns a string path or URI in a binding into a BitmapImage.
    /// </summary>
    public class StringToBitmapImageConverter : IValueConverter
    {
        public object Convert(object value, System.Type targetType, object parameter,
          System.Globalization.CultureInfo culture)
        {
            // A null or non-string value becomes a null string, and the Uri constructor throws on
            // it.
            return new System.Windows.Media.Imaging.BitmapImage(new Uri(value as string, UriKind.RelativeOrAbsolute));
        }

        public object ConvertBack(object value, System.Type targetType, object parameter,
          System.Globalization.CultureInfo culture)
        {
            // One-way only; bindings that write back will throw.
            throw new NotSupportedException();
        }
    }
}
