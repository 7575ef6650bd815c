/*
 * Modal asset-number picker that reacts to two events from its injected view model. One event
 * opens an asset-add form as a nested modal dialog owned by this window. The other closes this
 * window with the boolean it carries as the dialog result. Both subscriptions are removed in
 * OnClosing, so the view model stops calling into the window once it closes.
 */
using DevExpress.Xpf.Grid;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.FixedAssets;
using Palladium.Views.FixedAssets;
using System.Windows;
using Palladium.ViewModels.Workshop;

namespace Palladium.Views.Workshop
{
    /// <summary>
    /// Interaction logic for AssetNumberPicker.xaml
    /// </summary>
    public partial class AssetNumberPicker : ViewBase
    {
        #region MEMBERS

        private Palladium.ViewModels.Workshop.AssetNumberPickerViewModel _assetNumberPickerViewModel;
        /// <summary>
        /// Holds the most recently opened asset-add window; each open replaces it.
        /// </summary>
        Palladium.Views.FixedAssets.AssetAdd _assetAdd;

        #endregion

        public AssetNumberPicker(Palladium.ViewModels.Workshop.AssetNumberPickerViewModel assetNumberPickerViewModel)
        {
            InitializeComponent();
            _assetNumberPickerViewModel = assetNumberPickerViewModel;
            this.DataContext = _assetNumberPickerViewModel;
            _assetNumberPickerViewModel.eventOpenAddEditAssetForm += _assetViewModel_eventOpenAddEditAssetForm;
            _assetNumberPickerViewModel.EventPickAssetNumber += AssetNumberPickViewModel_EventAssetNumberPicker;
        }

        #region Asset Events

        /// <summary>
        /// Builds a fresh AssetViewModel and calls AddAsset on it before the view is created, so
        /// the form binds to the prepared state. The nested dialog's result is not read here.
        /// </summary>
        private void _assetViewModel_eventOpenAddEditAssetForm()
        {
            var asset = new AssetViewModel();
            asset.AddAsset();
            _assetAdd = new AssetAdd(asset);
            // Setting Owner keeps the child above this window while it is open.
            _assetAdd.Owner = this;
            _assetAdd.ShowDialog();
        }

        /// <summary>
        /// The isOk flag becomes the return value of the caller's ShowDialog.
        /// </summary>
        public void AssetNumberPickViewModel_EventAssetNumberPicker(bool isOk)
        {
            this.DialogResult = isOk;
            this.Close();
        }
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Unsubscribing before the base call detaches both handlers even if the close is later
            // cancelled by another handler.
            _assetNumberPickerViewModel.eventOpenAddEditAssetForm -= _assetViewModel_eventOpenAddEditAssetForm;
            _assetNumberPickerViewModel.EventPickAssetNumber -= AssetNumberPickViewModel_EventAssetNumberPicker;
            base.OnClosing(e);
        }

        #endregion
    }
}
