/*
 * Modal editor for one asset disposal that shares its AssetDisposalViewModel with the calling list
 * window. It reacts to two view model events: one opens an AssetDisposalPicker to choose a
 * disposal method, and the other closes this dialog with a true result. Both handlers are detached
 * on closing. This matters because the view model outlives the dialog, and each new
 * AssetDisposalEdit subscribes again.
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
	/// Interaction logic for AssetDisposalEdit
	/// </summary>
	public partial class AssetDisposalEdit : ViewBase
    {
        private AssetDisposalViewModel _assetDisposalViewModel;
        private AssetDisposalPicker _assetDisposalPicker;

        public AssetDisposalEdit(AssetDisposalViewModel assetDisposalViewModel) {
            InitializeComponent();
            _assetDisposalViewModel = assetDisposalViewModel;
            this.DataContext = _assetDisposalViewModel;
            _assetDisposalViewModel.EventOpenAssetDisposalPickerForm += _assetDisposalViewModel_EventOpenAssetDisposalPickerForm;
            _assetDisposalViewModel.EventDisposeAssetDisposalEditForm += _assetDisposalViewModel_EventDisposeAssetDisposalEditForm;
            this.Loaded += WindowLoaded;
        }

        /// <summary>
        /// Setting DialogResult to true makes the parent's ShowDialog return true, which triggers
        /// the parent's grid refresh.
        /// </summary>
        void _assetDisposalViewModel_EventDisposeAssetDisposalEditForm(bool isOk) {
            this.DialogResult = true;
            this.Close();
        }

        /// <summary>
        /// The picker works on the view model's own AssetDisposalPickerViewModelObj, so the
        /// selection is read back from that object. DisposalReason is replaced with the chosen
        /// method's Code only when the picker returns true and a method is selected; otherwise it
        /// keeps its value.
        /// </summary>
        void _assetDisposalViewModel_EventOpenAssetDisposalPickerForm() {
            _assetDisposalPicker = new AssetDisposalPicker(_assetDisposalViewModel.AssetDisposalPickerViewModelObj);
            var dialogResult = _assetDisposalPicker.ShowDialog();
            if (dialogResult != null) {
                if (dialogResult == true) {
                    if (_assetDisposalViewModel.AssetDisposalPickerViewModelObj.SelectedDisposalMethod != null) {
                        _assetDisposalViewModel.DisposalReason = _assetDisposalViewModel.AssetDisposalPickerViewModelObj.SelectedDisposalMethod.Code;
                    }
                }
            }
        }

        protected override void OnClosing(CancelEventArgs e) {
            _assetDisposalViewModel.EventOpenAssetDisposalPickerForm -= _assetDisposalViewModel_EventOpenAssetDisposalPickerForm;
            _assetDisposalViewModel.EventDisposeAssetDisposalEditForm -= _assetDisposalViewModel_EventDisposeAssetDisposalEditForm;
            base.OnClosing(e);
        }
    }
}
