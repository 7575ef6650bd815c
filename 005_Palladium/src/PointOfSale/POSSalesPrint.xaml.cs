/*
 * Confirmation dialog that shows the given print name as label content. btnLock sets DialogResult
 * to true, while the other button closes without it, so ShowDialog reports whether the print was
 * confirmed.
 */
using System.Windows;
using Palladium.ViewModels;
using Palladium.ViewModels.HelperClasses;
using Palladium.Views;

namespace Palladium.PointOfSale
{
    public partial class POSSalesPrint : ViewBase
    {
        public POSSalesPrint(string printName)
        {
            InitializeComponent();
            PosSalePrint.Content = printName;
            this.FontSize = CommonFunction.SetWindowResolutionFontStyle();
        }

        private void btnLock_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = true;
            Close();
        }

        private void Button_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }
    }
}
