/*
 * Search window bound directly to the caller's AssetViewModel, so any filters entered through its
 * bindings act on that view model's state.
 */
using System.ComponentModel;
using System.Data.SqlClient;


using System.Windows;
using System.Windows.Controls;


using DevExpress.Utils;
using DevExpress.Xpf;
using DevExpress.Xpf.Docking;
using DevExpress.Xpf.Ribbon;
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.Printing;
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Editors;
using DevExpress.Xpf.LayoutControl;


using Palladium.CustomControls;
using Palladium.Common;
using Palladium.ViewModels;
using Palladium.ViewModels.FixedAssets;

namespace Palladium.Views.FixedAssets
{
	/// <summary>
	/// Interaction logic for DocumentAdvanceSearch
	/// </summary>
	public partial class DocumentAdvanceSearch : ViewBase
    {
        #region Fields
        private AssetViewModel _assetViewModel;
        private VendorPicker _vendorPicker = null;

        #endregion

        /// <summary>
        /// No view model events are subscribed here, unlike the other fixed-asset windows.
        /// </summary>
        public DocumentAdvanceSearch(AssetViewModel assetViewModel) {
            InitializeComponent();
            _assetViewModel = assetViewModel;
            this.DataContext = _assetViewModel;
        }

        /// <summary>
        /// There are no subscriptions to undo, so closing simply defers to the base behaviour.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e) {
            base.OnClosing(e);
        }

    }
}
