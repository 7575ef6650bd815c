/*
 * Vendor price editing window whose lookup button opens one of two pickers, depending on the
 * module. AP opens an inventory picker, and any other module opens a vendor picker. On OK the
 * picked number and description are copied into the view model. The view model's pick event closes
 * this window with its result, and both subscriptions are dropped in OnClosing.
 */
using Palladium.ViewModels;
using System.ComponentModel;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for VendorPrice.xaml
    /// </summary>
    public partial class VendorPrice : ViewBase
    {
        VendorPriceViewModel _vendorPriceViewModel;

        #region Constructor
        public VendorPrice(VendorPriceViewModel vendorPriceViewModel)
        {
            InitializeComponent();
            _vendorPriceViewModel = vendorPriceViewModel;
            DataContext = _vendorPriceViewModel;
            _vendorPriceViewModel.EventOpenLookUpClick += VendorPriceViewModel_EventOpenLookUpClick;
            _vendorPriceViewModel.EventPickVendorPrice += VendorPriceViewModel_EventPickVendorPrice;
        }
        #endregion
        #region PrivateMethods
        private void VendorPriceViewModel_EventOpenLookUpClick(VendorPriceViewModel.ModuleType emodule)
        {
            if (emodule == VendorPriceViewModel.ModuleType.AP)
            {
                // Searches inventory of every type (InventoryTypeFind.ALL), with both string
                // arguments empty.
                InventoryPickerViewModel inventoryPickerViewModel = new InventoryPickerViewModel(Common.Enums.InventoryTypeFind.ALL, "", "", false);

                InventoryPicker dlgSource = new InventoryPicker(inventoryPickerViewModel);
                bool? dialogResult = dlgSource.ShowDialog();
                // ShowDialog returns null or false on cancel; only true copies values, so a
                // cancelled pick keeps the current number and description.
                if (dialogResult == true)
                {

                    _vendorPriceViewModel.Number = inventoryPickerViewModel.PickedPartNumber;
                    _vendorPriceViewModel.Description = inventoryPickerViewModel.PickedPartDescription;
                }
            }
            else
            {
                VendorPickViewModel vendorPickViewModel = new VendorPickViewModel();

                // The one-argument constructor is chosen here, so IsBPToolsMode is not set by this
                // call.
                VendorPicker dlgSource = new VendorPicker(vendorPickViewModel);
                bool? dialogResult = dlgSource.ShowDialog();
                if (dialogResult == true)
                {
                    _vendorPriceViewModel.Number = vendorPickViewModel.VendNumberPicked;
                    _vendorPriceViewModel.Description =vendorPickViewModel.VendNamePicked;
                }
                // Runs after the picker closes whether or not a vendor was picked.
                _vendorPriceViewModel.GetCurrencyDesc();
            }
        }
        private void VendorPriceViewModel_EventPickVendorPrice(bool isOk)
        {
            DialogResult = isOk;
            Close();
        }
        #endregion
        protected override void OnClosing(CancelEventArgs e)
        {
            _vendorPriceViewModel.EventOpenLookUpClick -= VendorPriceViewModel_EventOpenLookUpClick;
            _vendorPriceViewModel.EventPickVendorPrice -= VendorPriceViewModel_EventPickVendorPrice;
            base.OnClosing(e);
        }
    }
}
