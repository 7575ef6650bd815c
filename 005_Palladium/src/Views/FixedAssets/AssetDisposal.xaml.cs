/*
 * Window listing asset disposals, bound to an AssetDisposalViewModel supplied by the caller. When
 * the view model raises EventOpenAssetDisposalEditForm, the window opens a modal AssetDisposalEdit
 * that shares the same view model. It reloads the grid only if that dialog returns true. The
 * subscription is removed on closing so the view model stops calling into this window.
 */
using System.ComponentModel;
using System.Data.SqlClient;


using System.Windows;
using System.Windows.Controls;



using Palladium.CustomControls;
using Palladium.Common;

using Palladium.ViewModels;
using Palladium.ViewModels.FixedAssets;

namespace Palladium.Views.FixedAssets
{
	/// <summary>
	/// Interaction logic for AssetDisposal
	/// </summary>
	public partial class AssetDisposal : ViewBase
    {
        private AssetDisposalViewModel _assetDisposalViewModel;
        private AssetDisposalEdit _assetDisposalEdit;

        public AssetDisposal(AssetDisposalViewModel assetDisposalViewModel) {
            InitializeComponent();
            _assetDisposalViewModel = assetDisposalViewModel;
            this.DataContext = _assetDisposalViewModel;
            _assetDisposalViewModel.EventOpenAssetDisposalEditForm += _assetDisposalViewModel_EventOpenAssetDisposalEditForm;
        }

        /// <summary>
        /// A new edit dialog is created for each request. A false or null result leaves the grid as
        /// it was.
        /// </summary>
        void _assetDisposalViewModel_EventOpenAssetDisposalEditForm() {
            _assetDisposalEdit = new AssetDisposalEdit(_assetDisposalViewModel);
            bool? result = _assetDisposalEdit.ShowDialog();
            if (result == true) {
                _assetDisposalViewModel.RefreshGridData();
            }
        }

        protected override void OnClosing(CancelEventArgs e) {
            _assetDisposalViewModel.EventOpenAssetDisposalEditForm -= _assetDisposalViewModel_EventOpenAssetDisposalEditForm;
            base.OnClosing(e);
        }
    }
}
