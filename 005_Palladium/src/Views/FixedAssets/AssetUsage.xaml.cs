/*
 * Shows the asset usage form bound to a shared AssetViewModel and closes when the view model
 * raises its usage-form close event. The handler is attached in the constructor and removed in
 * OnClosing, so later raises of that event by the same view model no longer reach this closed
 * window.
 */
using System.ComponentModel;
using System.Windows;
using Palladium.ViewModels.FixedAssets;


namespace Palladium.Views.FixedAssets
{
    public partial class AssetUsage : ViewBase
    {
        private AssetViewModel _assetViewModel;

        public AssetUsage(AssetViewModel assetViewModel)
        {
            InitializeComponent();
            _assetViewModel = assetViewModel;
            DataContext = _assetViewModel;
            _assetViewModel.EventCloseAssetRepairsMaintenanceUsageForm += _assetViewModel_EventCloseAssetRepairsMaintenanceUsageForm;
        }

        #region EVENT REPAIR FORM
        private void _assetViewModel_EventCloseAssetRepairsMaintenanceUsageForm()
        {
            Close();
        }
        #endregion

        #region EVENT CLOSE

        protected override void OnClosing(CancelEventArgs e)
        {
            _assetViewModel.EventCloseAssetRepairsMaintenanceUsageForm -= _assetViewModel_EventCloseAssetRepairsMaintenanceUsageForm;
            base.OnClosing(e);
        }
        #endregion
    }
}
