/*
 * Vendor picker window bound to a VendorPickViewModel. The view model raises EventPickVendorForm
 * to close the window with a dialog result, and the window unsubscribes from that event as it
 * closes. The window's size follows the primary screen width. On touchscreen setups the on-screen
 * keyboard appears when the field gains focus. Selected grid cells take their
 * conditional-formatting appearance.
 */
using Palladium.Entities;
using System.Windows;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels;

namespace Palladium.PointOfSale
{
    /// <summary>
    /// Interaction logic for POSVendorPicker.xaml
    /// </summary>
    public partial class POSVendorPicker
    {
        VendorPickViewModel _vendorPickViewModel;
        public POSVendorPicker(VendorPickViewModel vendorPickViewModel)
        {
            InitializeComponent();
            _vendorPickViewModel = vendorPickViewModel;
            DataContext = _vendorPickViewModel;
            // Subscribed here and removed in OnClosing, so the view model no longer calls into
            // this window once it closes.
            _vendorPickViewModel.EventPickVendorForm += _vendorPickViewModel_EventPickVendorForm;

            this.FontSize = CommonFunction.SetWindowResolutionFontStyle();
            // Runs after InitializeComponent, so these sizes override any width and height set in
            // the XAML.
            SetWindowStyle();
            SearchTextbox.Focus();
        }

        /// <summary>
        /// Close the picker with the chosen result
        /// </summary>
        /// <param name="isOk"></param>
        private void _vendorPickViewModel_EventPickVendorForm(bool isOk)
        {
            // When the window was opened with ShowDialog, that call returns isOk.
            DialogResult = isOk;
            Close();
        }

        /// <summary>
        /// Spin Edit Lost Focus
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void SpinEdit_LostFocus(object sender, RoutedEventArgs e)
        {
            // Hidden whether or not the touchscreen flag is set, and its height is left as it was.
            Keyboard.Visibility = Visibility.Hidden;
        }

        /// <summary>
        /// Spin Edit Got Focus
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void SpinEdit_GotFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Visible;
            }
        }

        /// <summary>
        /// For set Style
        /// </summary>
        public void SetWindowStyle()
        {
            // Width in pixels of the primary screen. For example, 1366 falls in the middle band
            // and gives a 700 by 550 window; 1400 or wider gives 800 by 650, and below 1280 gives
            // 600 by 500.
            int resolution = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width;
            if (resolution >= 1400)
            {
                this.Width = 800;
                this.Height = 650;
            }
            else if (resolution < 1400 && resolution >= 1280)
            {
                this.Width = 700;
                this.Height = 550;
            }
            else if (resolution < 1280)
            {
                this.Width = 600;
                this.Height = 500;
            }
        }

        #region Overrides
        /// <summary>
        /// cleanup or dispose resources here
        /// </summary>
        /// <param name="e"></param>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _vendorPickViewModel.EventPickVendorForm -= _vendorPickViewModel_EventPickVendorForm;
            base.OnClosing(e);
        }
        #endregion

        private void TableView_CustomCellAppearance(object sender, DevExpress.Xpf.Grid.CustomCellAppearanceEventArgs e)
        {
            // For cells in a selected row, the conditional-formatting value replaces the grid's
            // default selection look, and Handled keeps the grid from applying its own.
            if (e.RowSelectionState != DevExpress.Xpf.Grid.SelectionState.None)
            {
                e.Result = e.ConditionalValue;
                e.Handled = true;
            }
        }
    }
}
