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
            // A null or non-string value gives no image, since the Uri constructor would throw on
            // it.
            var path = value as string;
            if (path == null)
                return null;
            return new System.Windows.Media.Imaging.BitmapImage(new Uri(path, UriKind.RelativeOrAbsolute));
        }

        public object ConvertBack(object value, System.Type targetType, object parameter,
          System.Globalization.CultureInfo culture)
        {
            // One-way only; bindings that write back will throw.
            throw new NotSupportedException();
        }
    }
}
