/*
 * Code-behind for a dialog that binds straight to the shared point-of-sale dashboard view model,
 * so edits made here land on that view model. Save closes with a true result. Cancel closes
 * without setting one and puts the sale quantity back to 1. On touchscreen setups the spin
 * editor's focus shows and hides the on-screen keyboard.
 */
using System.Windows;
using Palladium.ViewModels.PointOfSale;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.PointOfSale
{
    /// <summary>
    /// Interaction logic for AROptionalFields.xaml
    /// </summary>
    public partial class AROptionalFields : Views.ViewBase
    {
        POSDashboardViewModel _posDashboardViewModel = null;
        public AROptionalFields(POSDashboardViewModel posDashboardViewModel)
        {
            // The dialog holds the caller's view model rather than a copy, which is why Cancel
            // must undo SaleQty itself.
            _posDashboardViewModel = posDashboardViewModel;
            this.DataContext = _posDashboardViewModel;
            InitializeComponent();
            this.FontSize = CommonFunction.SetWindowResolutionFontStyle();
            ReSizeDialog();
        }

        private void btnSave_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = true;
            Close();
        }

        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            // Cancel sets SaleQty to 1 rather than restoring an earlier value. Whatever was typed
            // is dropped, and the quantity starts again from one.
            _posDashboardViewModel.SaleQty = 1;
            Close();
        }

        private void SpinEdit_LostFocus(object sender, RoutedEventArgs e)
        {
            // With the touchscreen flag off, focus changes leave the keyboard as it is.
            if (Entities.MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Hidden;
                Keyboard.Height = CommonFunction.KeyboardHeight(false);
            }
        }

        private void SpinEdit_GotFocus(object sender, RoutedEventArgs e)
        {
            if (Entities.MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Visible;
                Keyboard.Height = CommonFunction.KeyboardHeight(true);
            }
        }
    }
}
