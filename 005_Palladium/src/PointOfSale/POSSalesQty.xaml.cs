using Palladium.Entities;
using Palladium.ViewModels.PointOfSale;
using System.Windows;
using Palladium.ViewModels.HelperClasses;
namespace Palladium.PointOfSale
{
    /// <summary>
    /// Interaction logic for POSSalesQty.xaml
    /// </summary>
    public partial class POSSalesQty
    {
        POSDashboardViewModel _posDashboardViewModel;
        /// <summary>
        /// The quantity dialog edits SaleQty on the shared dashboard view model through a two-way
        /// binding.
        /// </summary>
        public POSSalesQty(POSDashboardViewModel posDashboardViewModel)
        {
            _posDashboardViewModel = posDashboardViewModel;
            DataContext = _posDashboardViewModel;
            InitializeComponent();

            this.FontSize = CommonFunction.SetWindowResolutionFontStyle();
            // Sizing runs after InitializeComponent so the named elements exist when the dialog is
            // resized.
            ReSizeDialog();
            // Focus goes to the quantity editor at once, which raises GotFocus and shows the
            // keyboard on touchscreen tills.
            qtyText.Focus();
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
            // Cancel puts SaleQty back to 1, since typing may already have changed it through the
            // binding; the caller sees false from ShowDialog.
            _posDashboardViewModel.SaleQty = 1;
            Close();
        }

        /// <summary>
        /// Spin Edit Lost Focus
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void SpinEdit_LostFocus(object sender, RoutedEventArgs e)
        {
            // Hiding also asks KeyboardHeight for its closed size so the layout gives back the
            // space the keyboard took.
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
