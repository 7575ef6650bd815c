/*
 * Shows a cost-type picker bound to the AssetViewModel the caller supplies. That view model closes
 * the window by raising a parameterless event, so no dialog result is set here.
 */
using Palladium.ViewModels.FixedAssets;
namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for CostTypePicker.xaml
    /// </summary>
    public partial class CostTypePicker : ViewBase
    {
        private AssetViewModel _assetViewModel;
        public CostTypePicker(AssetViewModel assetViewModel)
        {
            InitializeComponent();

            _assetViewModel = assetViewModel;
            this.DataContext = _assetViewModel;

            _assetViewModel.EventCloseCostTypePickerForm += _assetViewModel_EventCloseCostTypePickerForm;
        }
        private void _assetViewModel_EventCloseCostTypePickerForm()
        {
            Close();
        }
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Detaching stops the longer-lived AssetViewModel from keeping this closed window
            // alive or calling Close on it later.
            _assetViewModel.EventCloseCostTypePickerForm-= _assetViewModel_EventCloseCostTypePickerForm;
            base.OnClosing(e);
        }

    }
}
