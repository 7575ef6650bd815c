/*
 * Hosts the asset list window, which creates its own AssetViewModel and uses it as the data
 * context. When the view model asks for the add/edit form, a new AssetAdd window is built over
 * that same view model, owned by this window and shown modally, so edits land in the list's view
 * model. The subscription is removed in OnClosing.
 */
using System.ComponentModel;
using System.Windows.Controls;
using Palladium.ViewModels.FixedAssets;


namespace Palladium.Views.FixedAssets
{
    public partial class Assets : ViewBase
    {
        private AssetViewModel _assetViewModel;
        private AssetAdd _assetAdd;
        public Assets()
        {
            InitializeComponent();
            _assetViewModel = new AssetViewModel();
            _assetViewModel.eventOpenAddEditAssetForm += _assetViewModel_eventOpenAddEditAssetForm;

            DataContext = _assetViewModel;

        }

        #region EVENT NEW OR UPDATE

        private void _assetViewModel_eventOpenAddEditAssetForm()
        {
            _assetAdd = new AssetAdd(_assetViewModel);
            _assetAdd.Owner = this;
            _assetAdd.ShowDialog();
        }
        #endregion
        #region EVENT CLOSE

        protected override void OnClosing(CancelEventArgs e)
        {
            _assetViewModel.eventOpenAddEditAssetForm -= _assetViewModel_eventOpenAddEditAssetForm;
            base.OnClosing(e);
        }
        #endregion
    }
}
