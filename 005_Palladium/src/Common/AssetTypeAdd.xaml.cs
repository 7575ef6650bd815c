using System;
using System.Windows;
using System.Windows.Controls;
using PallEnumCom = Palladium.Common.Enums;
using Palladium.ViewModels;
using Palladium.Views;
using Palladium.Views.FixedAssets;
using Palladium.Views.ControlPanel;

namespace Palladium.Common
{
    /// <summary>
    /// Interaction logic for AssetTypeAdd.xaml
    /// </summary>
    public partial class AssetTypeAdd : Palladium.Views.ViewBase
    {
        /// <summary>
        /// Member field for our View Model
        /// </summary>
        private AssetTypeViewModel _assetTypeViewModel;
        /// <summary>
        /// Account Picker window instance
        /// </summary>
        private AccountPicker _accountPicker;
        /// <summary>
        /// Depreciation methods window instance
        /// </summary>
        private DepreciationMethods _depreciationMethods;
        #region Constructor
        /// <summary>
        /// Asset Type Add window constructor
        /// </summary>
        /// <param name="assetTypeViewModel"></param>
        public AssetTypeAdd(AssetTypeViewModel assetTypeViewModel)
        {
            // The view model is shared with the AssetTypes list window, so every handler added
            // below must be removed in OnClosing or a later Add window would run stale handlers on
            // a closed window.
            InitializeComponent();
            //set member field with passed view-model
            _assetTypeViewModel = assetTypeViewModel;
            //set data context;
            this.DataContext = _assetTypeViewModel;
            //register with framework event for close window
            _assetTypeViewModel.EventCloseAssetTypeAddForm += new AssetTypeViewModel.DlgtCloseAssetTypeAddForm(_assetTypeViewModel_EventCloseAssetTypeAddForm);
            //register with framework event opening account picker form
            _assetTypeViewModel.EventOpenAccountPickerForm += new AssetTypeViewModel.DlgtOpenAccountPickerForm(_assetTypeViewModel_EventOpenAccountPickerForm);
            //register with framework event opening deprecition method form
            _assetTypeViewModel.EventOpenDepreciationMethodForm += new AssetTypeViewModel.DlgtOpenDepreciationMethodForm(_assetTypeViewModel_EventOpenDepreciationMethodForm);
            Loaded += WindowLoaded;
        }
        #endregion
        #region Frame work Events
        /// <summary>
        /// Framework event handler fro closing window
        /// </summary>
        void _assetTypeViewModel_EventCloseAssetTypeAddForm()
        {
            Close();
        }

        /// <summary>
        /// Framework event handler for Opening Account picker form
        /// </summary>
        void _assetTypeViewModel_EventOpenAccountPickerForm()
        {
            // AccNoDescEnum tells which of the five account fields the view model asked to fill; a
            // value matching none of the branches opens no picker.
            if (_assetTypeViewModel.AccNoDescEnum == PallEnumCom.AssetEnums.AccNoDesc.DepAccDesc)
            {
                // Every branch reuses the same AccountPickerViewModelObj, so a picked account
                // stays on it and is read back straight after the dialog closes.
                _accountPicker = new AccountPicker(_assetTypeViewModel.AccountPickerViewModelObj);
                if (_accountPicker.ShowDialog() == true)
                {
                    // Both the number and the description are copied only when the picker returns
                    // true; a cancelled picker leaves the current account untouched.
                    _assetTypeViewModel.DepAccNo = _assetTypeViewModel.AccountPickerViewModelObj.PickedAcctDeptString;
                    _assetTypeViewModel.DepAccDesc = _assetTypeViewModel.AccountPickerViewModelObj.PickedAccountDesc;
                }
            }

            else if (_assetTypeViewModel.AccNoDescEnum == PallEnumCom.AssetEnums.AccNoDesc.ExpAccDesc)
            {
                _accountPicker = new AccountPicker(_assetTypeViewModel.AccountPickerViewModelObj);
                if (_accountPicker.ShowDialog() == true)
                {

                    // Same picker flow as above, but the result goes into the expense account
                    // pair.
                    _assetTypeViewModel.ExpAccNo = _assetTypeViewModel.AccountPickerViewModelObj.PickedAcctDeptString;
                    _assetTypeViewModel.ExpAccDesc = _assetTypeViewModel.AccountPickerViewModelObj.PickedAccountDesc;
                }
            }

            else if (_assetTypeViewModel.AccNoDescEnum == PallEnumCom.AssetEnums.AccNoDesc.AssetAccDesc)
            {
                _accountPicker = new AccountPicker(_assetTypeViewModel.AccountPickerViewModelObj);
                if (_accountPicker.ShowDialog() == true)
                {

                    // Same picker flow as above, but the result goes into the asset account pair.
                    _assetTypeViewModel.AssetAccNo = _assetTypeViewModel.AccountPickerViewModelObj.PickedAcctDeptString;
                    _assetTypeViewModel.AssetAccDesc = _assetTypeViewModel.AccountPickerViewModelObj.PickedAccountDesc;
                }
            }

            else if (_assetTypeViewModel.AccNoDescEnum == PallEnumCom.AssetEnums.AccNoDesc.RepairAccDesc)
            {
                _accountPicker = new AccountPicker(_assetTypeViewModel.AccountPickerViewModelObj);
                if (_accountPicker.ShowDialog() == true)
                {

                    // Same picker flow as above, but the result goes into the repair account pair.
                    _assetTypeViewModel.RepairAccNo = _assetTypeViewModel.AccountPickerViewModelObj.PickedAcctDeptString;
                    _assetTypeViewModel.RepairAccDesc = _assetTypeViewModel.AccountPickerViewModelObj.PickedAccountDesc;
                }
            }

            else if (_assetTypeViewModel.AccNoDescEnum == PallEnumCom.AssetEnums.AccNoDesc.PLSaleAccDesc)
            {
                _accountPicker = new AccountPicker(_assetTypeViewModel.AccountPickerViewModelObj);
                if (_accountPicker.ShowDialog() == true)
                {

                    // Same picker flow as above, but the result goes into the profit and loss on
                    // sale account pair.
                    _assetTypeViewModel.PLSaleAccNo = _assetTypeViewModel.AccountPickerViewModelObj.PickedAcctDeptString;
                    _assetTypeViewModel.PLSaleAccDesc = _assetTypeViewModel.AccountPickerViewModelObj.PickedAccountDesc;
                }
            }
        }

        /// <summary>
        /// Framework event handler for depreciation method form
        /// </summary>
        void _assetTypeViewModel_EventOpenDepreciationMethodForm()
        {
            _depreciationMethods = new DepreciationMethods(_assetTypeViewModel.DepreciationMethodViewModelObj);
            // The check is for false only, so a null result is treated like OK and does not
            // reload.
            if (_depreciationMethods.ShowDialog() == false )
            {
                // When the depreciation methods dialog is dismissed, the view model reloads its
                // asset type data.
                _assetTypeViewModel.PreAssetTypeLoad();
            }
        }
        #endregion
        #region Window Override Event
        /// <summary>
        /// On Closing Window
        /// </summary>
        /// <param name="e"></param>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            //deregister with event of close window
            _assetTypeViewModel.EventCloseAssetTypeAddForm -= new AssetTypeViewModel.DlgtCloseAssetTypeAddForm(_assetTypeViewModel_EventCloseAssetTypeAddForm);
            //deregister with framework event opening account picker form
            _assetTypeViewModel.EventOpenAccountPickerForm -= new AssetTypeViewModel.DlgtOpenAccountPickerForm(_assetTypeViewModel_EventOpenAccountPickerForm);
            //deregister with framework event oopning depreciation method form
            _assetTypeViewModel.EventOpenDepreciationMethodForm -= new AssetTypeViewModel.DlgtOpenDepreciationMethodForm(_assetTypeViewModel_EventOpenDepreciationMethodForm);
            //call base function
            base.OnClosing(e);
        }
        #endregion
    }
}
