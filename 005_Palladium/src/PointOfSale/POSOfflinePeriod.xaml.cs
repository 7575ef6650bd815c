using Palladium.Entities;
using Palladium.ViewModels.PointOfSale;
using System.Windows;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.PointOfSale
{
    /// <summary>
    /// Interaction logic for POSOfflinePeriod.xaml
    /// </summary>
    public partial class POSOfflinePeriod
    {
        /// <summary>
        /// Shared with the caller; edits to OfflinePeriodHours land straight on the dashboard view
        /// model, so the dialog keeps no copy of its own.
        /// </summary>
        POSDashboardViewModel _posDashboardViewModel;

        public POSOfflinePeriod(POSDashboardViewModel posDashboardViewModel)
        {
            _posDashboardViewModel = posDashboardViewModel;
            // DataContext is set before InitializeComponent so the SpinEdit binding resolves
            // against the dashboard as the XAML loads.
            DataContext = _posDashboardViewModel;
            InitializeComponent();
            this.FontSize = CommonFunction.SetWindowResolutionFontStyle();
        }

        #region Method

        /// <summary>
        /// Method to Save Process
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnSave_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = true;
            Close();
        }

        /// <summary>
        /// Cancel button click
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            // Cancel resets the bound hours to 1 because the two-way binding may already have
            // pushed a typed value into the view model; DialogResult is left unset so ShowDialog
            // returns false.
            _posDashboardViewModel.OfflinePeriodHours = 1;
            Close();
        }

        /// <summary>
        /// Spin Edit Lost Focus
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void SpinEdit_LostFocus(object sender, RoutedEventArgs e)
        {
            // The on-screen keyboard is touched only on touchscreen tills; elsewhere it stays
            // collapsed as declared in XAML.
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Collapsed;
                Keyboard.Height = CommonFunction.KeyboardHeight(false);
            }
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
                Keyboard.Height = CommonFunction.KeyboardHeight(true);
            }
        }
        #endregion
    }
}
