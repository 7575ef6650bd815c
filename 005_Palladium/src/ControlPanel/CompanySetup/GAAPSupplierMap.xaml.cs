/*
 * Provides a small dialog, bound to a GAAPImportViewModel, in which the user picks a supplier
 * through the vendor picker and then confirms the mapping. The picked number and name go into the
 * SupplierNumber and SupplierName text boxes rather than into the view model. The map button
 * closes with a true result only when a supplier number is present.
 */
namespace Palladium.ControlPanel.CompanySetup
{
    using Palladium.ViewModels;
    using Palladium.ViewModels.ViewModels.GeneralLedger;
    using Palladium.Views;
    using System.ComponentModel;
    using System.Windows;

    /// <summary>
    /// Interaction logic for GAAPSupplierMap.xaml
    /// </summary>
    public partial class GAAPSupplierMap
    {
        #region fields

        private GAAPImportViewModel _gAAPImportViewModel;

        #endregion fields

        #region constructors

        public GAAPSupplierMap(GAAPImportViewModel gAAPImportViewModel) : base()
        {
            this.InitializeComponent();

            this._gAAPImportViewModel = gAAPImportViewModel;
            this.DataContext = this._gAAPImportViewModel;
            this._gAAPImportViewModel.EventOpenVendorPicker += new GAAPImportViewModel.dlgtOpenVendorPicker(this._gAAPImportViewModel_EventOpenVendorPicker);
        }
        #endregion constructors

        #region event handling

        /// <summary>
        /// Opens the vendor picker modally and fills both text boxes only when it returns true; a
        /// cancelled pick keeps the earlier text.
        /// </summary>
        private void _gAAPImportViewModel_EventOpenVendorPicker()
        {
            var vendorPickViewModel = new VendorPickViewModel(false);
            var vendorPicker = new VendorPicker(vendorPickViewModel);
            var ret = vendorPicker.ShowDialog();
            if (ret == true)
            {
                this.SupplierNumber.Text = vendorPickViewModel.VendNumberPicked;
                this.SupplierName.Text = vendorPickViewModel.VendNamePicked;

            }
        }
        /// <summary>
        /// An empty supplier number leaves the dialog open, so a mapping cannot be confirmed
        /// without one.
        /// </summary>
        private void btnMAP_Click(object sender, RoutedEventArgs e)
        {
            if (string.IsNullOrEmpty(SupplierNumber.Text))
            {
                return;
            }
            this.DialogResult = true;
            this.Close();
        }
        /// <summary>
        /// Closes without setting DialogResult, unlike the map button.
        /// </summary>
        private void Button_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }
        #endregion event handling

        #region methods

        /// <summary>
        /// Detaches the vendor picker handler from the import view model, which can outlive this
        /// dialog.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            this._gAAPImportViewModel.EventOpenVendorPicker -= new GAAPImportViewModel.dlgtOpenVendorPicker(this._gAAPImportViewModel_EventOpenVendorPicker);
        }
        #endregion
    }
}
