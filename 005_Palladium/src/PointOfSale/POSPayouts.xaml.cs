/*
 * Payout dialog that answers UI requests from POSPayoutViewModel. It opens a vendor picker and a
 * print confirmation as owned modal windows and reports whether each was confirmed. It also closes
 * itself with a result when asked. The three handlers are attached in the constructor and detached
 * in OnClosing, so the view model stops calling into this window once it closes. On touchscreen
 * stations the on-screen keyboard follows the focus of the spin editors.
 */
using System.Windows;
using System.Windows.Input;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ViewModels.PointOfSale;
using Palladium.Views;

namespace Palladium.PointOfSale
{
    public partial class POSPayouts : ViewBase
    {
        private POSPayoutViewModel _posPayoutViewModel = null;
        public POSPayouts(POSPayoutViewModel posPayoutViewModel)
        {
            InitializeComponent();
            _posPayoutViewModel = posPayoutViewModel;
            this.DataContext = _posPayoutViewModel;
            _posPayoutViewModel.EventOpenVendorPickerForm += _posPayoutViewModel_EventOpenVendorPickerForm;
            _posPayoutViewModel.EventPrintVendorPayouts += _posPayoutViewModel_EventPrintVendorPayouts;
            _posPayoutViewModel.EventCloseForm += OnEventCloseForm;
            ReSizeDialog();
            this.FontSize = CommonFunction.SetWindowResolutionFontStyle();
            txtreference.Focus();
        }

        private bool _posPayoutViewModel_EventPrintVendorPayouts(string printType)
        {
            var pOSSalesPrint = new POSSalesPrint(printType);
            // Owner keeps the print dialog above the payouts window while it is modal.
            pOSSalesPrint.Owner = this;
            var output = pOSSalesPrint.ShowDialog();
            // ShowDialog returns a nullable bool, and a null result counts as not confirmed.
            return output ?? false;
        }

        private bool _posPayoutViewModel_EventOpenVendorPickerForm(Palladium.ViewModels.VendorPickViewModel vendorPickViewModel)
        {
            var posVendorPicker = new POSVendorPicker(vendorPickViewModel);
            posVendorPicker.Owner = this;
            var output = posVendorPicker.ShowDialog();
            // Only an explicit true counts as a pick; false or null both report false.
            if (output == true)
                return true;

            return false;
        }

        private void SpinEdit_LostFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Hidden;
                Keyboard.Height = CommonFunction.KeyboardHeight(false);
            }
        }

        private void SpinEdit_GotFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Visible;
                Keyboard.Height = CommonFunction.KeyboardHeight(true);
            }
        }

        /// <summary>
        /// DialogResult can only be set on a window shown as a dialog, and is only set while
        /// it has no value yet; Close runs either way.
        /// </summary>
        private void OnEventCloseForm(bool isOk)
        {
            if (!DialogResult.HasValue)
                DialogResult = isOk;
            Close();
        }

        /// <summary>
        /// Maps the primary screen width to a font size. For example, 1920 gives 14, 1366 gives 12
        /// and 1024 gives 10.
        /// </summary>
        public void SetWindowStyle()
        {
            var width = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width;

            if (width >= 1400)
            {
                FontSize = 14;
            }
            else if (width < 1400 && width >= 1280)
            {
                FontSize = 12;
            }
            else if (width < 1280)
            {
                FontSize = 10;
            }
            else
            {
                FontSize = 14;
            }
        }

        void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Detaching here, before the base close logic runs, means later view model events no
            // longer reach a closing window.
            _posPayoutViewModel.EventOpenVendorPickerForm -= _posPayoutViewModel_EventOpenVendorPickerForm;
            _posPayoutViewModel.EventPrintVendorPayouts -= _posPayoutViewModel_EventPrintVendorPayouts;
            _posPayoutViewModel.EventCloseForm -= OnEventCloseForm;

            base.OnClosing(e);
        }
    }
}
