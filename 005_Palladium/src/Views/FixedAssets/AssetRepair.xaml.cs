/*
 * Shows the asset repair form over a shared AssetViewModel and reacts to four view-model events:
 * one closes the window and three open modal pickers. The vendor and document pickers bind to
 * child view models held by the AssetViewModel, and only after a picker returns true are the
 * chosen values copied back onto the repair properties. The cost type picker is given the whole
 * AssetViewModel instead, and nothing is copied back here. All four handlers are detached in
 * OnClosing.
 */
using System.ComponentModel;
using System.Windows;
using Palladium.ViewModels.FixedAssets;


namespace Palladium.Views.FixedAssets
{
    public partial class AssetRepair : ViewBase
    {
        private AssetViewModel _assetViewModel;
        private CostTypePicker _costTypePicker;
        private RepairDocumentPicker _repairDocumentPicker;
        private VendorPicker _vendorPicker;
        
        public AssetRepair(AssetViewModel assetViewModel)
        {
            InitializeComponent();
            _assetViewModel = assetViewModel;
            DataContext = _assetViewModel;
            _assetViewModel.EventCloseAssetRepairsMaintenanceRepairForm += _assetViewModel_EventCloseAssetRepairsMaintenanceRepairForm;
            _assetViewModel.EventOpenCostTypePickerForm += _assetViewModel_EventOpenCostTypePickerForm;
            _assetViewModel.EventOpenSelectDocumentPickerForm += _assetViewModel_EventOpenSelectDocumentPickerForm;
            _assetViewModel.EventOpenVendorPickerForm += _assetViewModel_EventOpenVendorPickerForm;
            Loaded += WindowLoaded;
        }

        #region EVENT REPAIR FORM

        private void _assetViewModel_EventCloseAssetRepairsMaintenanceRepairForm()
        {
            Close();
        }

        private void _assetViewModel_EventOpenCostTypePickerForm()
        {
            // The cost type picker's dialog result is not checked; whatever it does, it does
            // through the AssetViewModel it is handed.
            _costTypePicker = new CostTypePicker(_assetViewModel);
            _costTypePicker.ShowDialog();
        }


        private void _assetViewModel_EventOpenVendorPickerForm()
        {
            _vendorPicker = new VendorPicker(_assetViewModel.VendorPickViewModelObj);
            // ShowDialog returns a nullable bool, so only an explicit true copies the picked
            // vendor number and name; cancelling or closing the picker leaves the current repair
            // vendor as it was.
            if (_vendorPicker.ShowDialog() == true)
            {
                _assetViewModel.RepairVendorNumber = _assetViewModel.VendorPickViewModelObj.VendNumberPicked;
                _assetViewModel.RepairVendorDescription = _assetViewModel.VendorPickViewModelObj.VendNamePicked;
            }
        }

        private void _assetViewModel_EventOpenSelectDocumentPickerForm()
        {
            _repairDocumentPicker = new RepairDocumentPicker(_assetViewModel.RepairDocumentPickerViewModelObj);
            // As with the vendor picker, only a true result copies the picked document number;
            // false or null keeps the existing RepairDocumentNumber.
            if (_repairDocumentPicker.ShowDialog() == true)
            {
                _assetViewModel.RepairDocumentNumber = _assetViewModel.RepairDocumentPickerViewModelObj.RepairDocumentNumber;
            }
        }


        #endregion
        #region EVENT CLOSE

        protected override void OnClosing(CancelEventArgs e)
        {
            // Each subscription made in the constructor is removed here so the view model no
            // longer calls into this closed window.
            _assetViewModel.EventCloseAssetRepairsMaintenanceRepairForm -= _assetViewModel_EventCloseAssetRepairsMaintenanceRepairForm;
            _assetViewModel.EventOpenCostTypePickerForm -= _assetViewModel_EventOpenCostTypePickerForm;
            _assetViewModel.EventOpenSelectDocumentPickerForm -= _assetViewModel_EventOpenSelectDocumentPickerForm;
            _assetViewModel.EventOpenVendorPickerForm -= _assetViewModel_EventOpenVendorPickerForm;
            base.OnClosing(e);
        }
        #endregion
    }
}
