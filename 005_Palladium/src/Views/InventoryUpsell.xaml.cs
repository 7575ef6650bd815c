/*
 * Shows upsell suggestions for inventory in a dialog bound to a view model supplied by the caller.
 * The height is capped at the primary screen's maximized height. The view model closes the window
 * through EventInventoryUpsellClose, whose flag becomes the DialogResult, and OnClosing unhooks
 * that handler.
 */
using Palladium.Common;
using Palladium.ViewModels;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for InventoryUpsell.xaml
    /// </summary>
    public partial class InventoryUpsell : ViewBase
    {
        #region Class Fields
        private InventoryUpsellViewModel _inventoryUpsellViewModel;
        #endregion

        #region Constructor / Destructor
        public InventoryUpsell(InventoryUpsellViewModel inventoryUpsellViewModel)
        {
            this.InitializeComponent();

            this.MaxHeight = System.Windows.SystemParameters.MaximizedPrimaryScreenHeight;
            this._inventoryUpsellViewModel = inventoryUpsellViewModel;

            this.DataContext = this._inventoryUpsellViewModel;
            this._inventoryUpsellViewModel.EventInventoryUpsellClose += new InventoryUpsellViewModel.DlgtInventoryUpsellClose(InventoryUpsellViewModel_EventInventoryUpsellClose);

        }
        #endregion
        #region Methods

        /// <summary>
        /// This handler is public, so code outside the window can also end the dialog with a result
        /// by calling it directly.
        /// </summary>
        public void InventoryUpsellViewModel_EventInventoryUpsellClose(bool isOk)
        {
            // Setting DialogResult requires that the window was opened with ShowDialog, and the
            // caller receives isOk from that call.
            this.DialogResult = isOk;
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            this._inventoryUpsellViewModel.EventInventoryUpsellClose -= new InventoryUpsellViewModel.DlgtInventoryUpsellClose(InventoryUpsellViewModel_EventInventoryUpsellClose);
            base.OnClosing(e);
        }
        #endregion
    }

}
