/*
 * Runs a dialog for loading inventory by barcode, with a second modal picker opened on demand. The
 * window creates its own InvBarcodeLoaderViewModel and listens for two events. One closes the
 * dialog with a result flag. The other asks the window to open an InventoryPicker over the view
 * model's picker view model, after which the loader either takes the picked item into its barcode
 * or clears it. Both handlers are detached in OnClosing.
 */
using DevExpress.Xpf.Grid;
using Palladium.Entities;
using System.ComponentModel;
using Palladium.ViewModels;
using System.Windows.Controls;
using Palladium.Common;

namespace Palladium.Views
{
   public partial class InvBarcodeLoader : ViewBase
    {
        #region Class Fields

        private InvBarcodeLoaderViewModel _invBarcodeLoaderViewModel;
        private InventoryPicker _inventoryPicker;
        #endregion
        #region Constructor / Destructor
        public InvBarcodeLoader()
        {
            this.InitializeComponent();
            this._invBarcodeLoaderViewModel = new InvBarcodeLoaderViewModel();

            this.DataContext = _invBarcodeLoaderViewModel;
            this._invBarcodeLoaderViewModel.EventInvBarcodeLoader += new InvBarcodeLoaderViewModel.DlgtInvBarcodeLoader(_invBarcodeLoaderViewModel_EventInvBarcodeLoader);
            this._invBarcodeLoaderViewModel.EventOpenInventoryPicker += new InvBarcodeLoaderViewModel.DlgtOpenInventoryPicker(_invBarcodeLoaderViewModel_EventOpenInventoryPicker);
        }
        #endregion
        #region Methods


        void _invBarcodeLoaderViewModel_EventInvBarcodeLoader(bool isOk)
        {
            this.DialogResult = isOk;
            this.Close();
        }

        void _invBarcodeLoaderViewModel_EventOpenInventoryPicker()
        {
            // The picker is given the loader's own picker view model object, so anything chosen
            // there can be read back through that same object once the picker closes.
            this._inventoryPicker = new InventoryPicker(this._invBarcodeLoaderViewModel._inventoryPickerViewModelObj);
            // ShowDialog blocks until the picker closes and returns a nullable result.
            bool? dialogResult = this._inventoryPicker.ShowDialog();
            // Only true counts as accepted; false and null both take the else branch.
            if (dialogResult == true)
            {
                this._invBarcodeLoaderViewModel.UpdateBarcode(this._invBarcodeLoaderViewModel._inventoryPickerViewModelObj);
            }
            else
            {
                // On any result other than true, the barcode is reset to empty.
                this._invBarcodeLoaderViewModel.Barcode = string.Empty;
            }
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            this._invBarcodeLoaderViewModel.EventInvBarcodeLoader -= new InvBarcodeLoaderViewModel.DlgtInvBarcodeLoader(_invBarcodeLoaderViewModel_EventInvBarcodeLoader);
            this._invBarcodeLoaderViewModel.EventOpenInventoryPicker -= new InvBarcodeLoaderViewModel.DlgtOpenInventoryPicker(_invBarcodeLoaderViewModel_EventOpenInventoryPicker);
            base.OnClosing(e);
        }
        #endregion
    }
}
