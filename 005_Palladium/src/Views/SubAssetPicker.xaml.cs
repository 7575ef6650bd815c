/*
 * Sub-asset picker that reacts to two view model events. One closes the picker with a result. The
 * other opens a modal AssetAdd editor around a given asset view model and reports back whether it
 * was confirmed. Edit or add mode is chosen on the asset view model before the editor is shown.
 */
using Palladium.ViewModels;
using Palladium.ViewModels.FixedAssets;
using Palladium.Views.FixedAssets;
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for SubAssetPicker.xaml
    /// </summary>
    public partial class SubAssetPicker : ViewBase
    {
        #region Variables
        /// <summary>
        /// View model supplied by the caller, also used as the DataContext.
        /// </summary>
        SubAssetPickerViewModel _SubAssetPickerViewModel;
        #endregion
        #region Constructor
        public SubAssetPicker(SubAssetPickerViewModel subAssetPickerViewModel)
        {
            InitializeComponent();
            _SubAssetPickerViewModel = subAssetPickerViewModel;
            this.DataContext = _SubAssetPickerViewModel;
            _SubAssetPickerViewModel.EventPickSubAsset += _SubAssetPickerViewModel_EventPickSubAsset;
            _SubAssetPickerViewModel.EventOpenSubAsset += _SubAssetPickerViewModel_EventOpenSubAsset;
        }

        /// <summary>
        /// isOk becomes the value ShowDialog returns.
        /// </summary>
        private void _SubAssetPickerViewModel_EventPickSubAsset(bool isOk)
        {
            this.DialogResult = isOk;
            this.Close();
        }
        /// <summary>
        /// Returns true only when the editor's ShowDialog returns true; a false or null result
        /// gives false.
        /// </summary>
        private Boolean _SubAssetPickerViewModel_EventOpenSubAsset(AssetViewModel objAssetViewModel, Boolean isEdit)
        {
            AssetAdd newAsset = new AssetAdd(objAssetViewModel);

            // The editor is built around the view model first, and the mode is then set on the
            // view model before the editor is shown.
            if (isEdit == true)
            {
                objAssetViewModel.EditAsset();
            }
            else
            {
                objAssetViewModel.AddAsset();
            }

            // Blocks until the editor window closes.
            bool? result = newAsset.ShowDialog();

            if (result == true)
            {
                return true;
            }

            return false;
        }

        protected override void OnClosing(CancelEventArgs e)
        {

            // Detaches the pick handler as the window closes.
            _SubAssetPickerViewModel.EventPickSubAsset -= _SubAssetPickerViewModel_EventPickSubAsset;

            base.OnClosing(e);
        }
        #endregion
    }
}
