using System;
using System.Windows;
using System.Windows.Controls;
using Palladium.ViewModels;
using Palladium.Views;

namespace Palladium.Common
{
    /// <summary>
    /// Interaction logic for AssetTypes.xaml
    /// </summary>
    public partial class AssetTypes : Palladium.Views.ViewBase
    {
        /// <summary>
        /// Member field for our View Model
        /// </summary>
        private AssetTypeViewModel _assetTypeViewModel;
        /// <summary>
        /// Asset Type Add window instance
        /// </summary>
        private AssetTypeAdd _assetTypeAdd;
        #region Constructor
        /// <summary>
        /// Assets  Type window constructor
        /// </summary>
        /// <param name="assetTypeViewModel"></param>
        public AssetTypes(AssetTypeViewModel assetTypeViewModel)
        {
            // The Add window gets this same view model instance, so edits made there show up in
            // this list without copying.
            InitializeComponent();
            //set member field with passed view-model
            _assetTypeViewModel = assetTypeViewModel;
            //set data context;
            this.DataContext = _assetTypeViewModel;
            //register with framework event opening Asset Type Add form
            _assetTypeViewModel.EventOpenAssetTypeAddForm += new AssetTypeViewModel.DlgtOpenAssetTypeAddForm(_assetTypeViewModel_EventOpenAssetTypeAddForm);
        }
        #endregion
        #region Framework Events
        /// <summary>
        /// Framework event handler for opening Asset Type Add form
        /// </summary>
        void _assetTypeViewModel_EventOpenAssetTypeAddForm()
        {
            // A new Add window is made on each request because a closed WPF window cannot be shown
            // again.
            _assetTypeAdd = new AssetTypeAdd(_assetTypeViewModel);
            // The modal call blocks until the Add window closes, and it removes its own handlers
            // from the shared view model.
            _assetTypeAdd.ShowDialog();
        }
        #endregion
        #region Window Override Event
        /// <summary>
        /// On Closing Window
        /// </summary>
        /// <param name="e"></param>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            //deregister with framework event opening Asset Type Add form
            _assetTypeViewModel.EventOpenAssetTypeAddForm -= new AssetTypeViewModel.DlgtOpenAssetTypeAddForm(_assetTypeViewModel_EventOpenAssetTypeAddForm);
            //call base function
            base.OnClosing(e);
        }
        #endregion
    }
}
