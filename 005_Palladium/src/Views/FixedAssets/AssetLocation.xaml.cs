/*
 * Shows the asset location form over a shared AssetViewModel and closes itself when that view
 * model raises its close-location event. The handler is attached in the constructor and detached
 * in OnClosing, so a closed window stops reacting to a view model that its caller still holds.
 */
using System.ComponentModel;
using System.Windows;
using Palladium.ViewModels.FixedAssets;


namespace Palladium.Views.FixedAssets
{
    public partial class AssetLocation : ViewBase
    {
        private AssetViewModel _assetViewModel;

        public AssetLocation(AssetViewModel assetViewModel)
        {
            InitializeComponent();
            _assetViewModel = assetViewModel;
            DataContext = _assetViewModel;
            _assetViewModel.eventCloseAssetLocationForm += _assetViewModel_eventCloseAssetLocationForm;
            Loaded += WindowLoaded;
        }

        #region EVENT SAVE FORM

        private void _assetViewModel_eventCloseAssetLocationForm()
        {
            Close();
        }

        #endregion

        #region EVENT CLOSE

        protected override void OnClosing(CancelEventArgs e)
        {
            // Detach before base closing so the view model drops its reference to this window.
            _assetViewModel.eventCloseAssetLocationForm -= _assetViewModel_eventCloseAssetLocationForm;
            base.OnClosing(e);
        }
        #endregion
    }
}
