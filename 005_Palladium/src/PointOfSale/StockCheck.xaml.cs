/*
 * Shows a stock-check window on the same PriceCheckViewModel that the price check uses. The view
 * model raises events to open customer, part and barcode pickers and to close the form. The
 * handlers subscribed in the constructor are removed in OnClosing, and the window's width is
 * chosen from the primary screen's width.
 */
using Palladium.CustomControls.Keyboard;
using Palladium.ViewModels;
using Palladium.ViewModels.HelperClasses;
using DevExpress.Xpf.Core.ConditionalFormatting;
using DevExpress.Xpf.Editors;
using DevExpress.Xpf.Grid;
using System.Windows;
using System.Windows.Controls;
using Palladium.Entities;
using System.Windows.Threading;
using System.ComponentModel;

namespace Palladium.PointOfSale
{
    /// <summary>
    /// Interaction logic for StockCheck.xaml
    /// </summary>
    public partial class StockCheck : Views.ViewBase
    {
        private PriceCheckViewModel _priceCheckViewModel;
        public StockCheck(PriceCheckViewModel priceCheckViewModel)
        {
            InitializeComponent();

            _priceCheckViewModel = priceCheckViewModel;

            _priceCheckViewModel.EventOpenCustomerPickerForm += PriceCheckViewModel_EventOpenCustomerPickerForm;
            _priceCheckViewModel.EventOpenInventoryPickerForm += PriceCheckViewModel_EventOpenInventoryPickerForm;
            // Subscribes to EventClosePOSForm in addition to the pickers, so the view model can
            // end this window with a positive dialog result.
            _priceCheckViewModel.EventOpenBarcodePickerForm += PriceCheckViewModel_EventOpenBarcodePickerForm;
            _priceCheckViewModel.EventClosePOSForm += PriceCheckViewModel_EventClosePOSForm;

            DataContext = _priceCheckViewModel;

            this.FontSize = CommonFunction.SetWindowResolutionFontStyle();

            SetWindowStyle();
        }

        /// <summary>
        /// Returns the entered text on OK and null on cancel.
        /// </summary>
        private string PriceCheckViewModel_EventOpenBarcodePickerForm(string prompt, string title)
        {
            var customInputBoxPOS = new CustomInputBoxPOS(prompt, title);
            customInputBoxPOS.Owner = this;

            if (customInputBoxPOS.ShowDialog() == true)
            {
                return customInputBoxPOS.ReturnValue;
            }
            return null;
        }


        private bool PriceCheckViewModel_EventOpenInventoryPickerForm()
        {
            // Passes an empty location name, and loads the picker data synchronously before the
            // dialog is shown. No owner is set on the picker.
            var inventoryPickerViewmodel = new InventoryPickerViewModel(Common.Enums.InventoryTypeFind.Part, "", "", false, "REGULAR", "", false, false, "", false, false);
            inventoryPickerViewmodel.InitializeData(true);
            InventoryPickerPOS InvPickerform = new InventoryPickerPOS(inventoryPickerViewmodel);

            // On OK, the picked part number and description go into the shared view model and true
            // is returned; on cancel nothing changes.
            if (InvPickerform.ShowDialog() == true)
            {
                _priceCheckViewModel.InvNumber = inventoryPickerViewmodel.PickedPartNumber;
                _priceCheckViewModel.InvDescription = inventoryPickerViewmodel.PickedPartDescription;
                return true;
            }

            return false;
        }

        private bool PriceCheckViewModel_EventOpenCustomerPickerForm()
        {
            // On OK, the picked CustName and CustDesc are copied into the view model's customer
            // fields.
            var customerPickViewModel = new CustomerPickViewModel(true);

            CustomerPickerPOS CustPickerform = new CustomerPickerPOS(customerPickViewModel);


            if (CustPickerform.ShowDialog() == true)
            {
                _priceCheckViewModel.CustomerNumber = customerPickViewModel.CustName;
                _priceCheckViewModel.CustomerDescrption = customerPickViewModel.CustDesc;
                return true;
            }

            return false;
        }

        private void PriceCheckViewModel_EventClosePOSForm()
        {
            try
            {
                // Gives a caller that used ShowDialog a true result.
                DialogResult = true;
            }
            catch (System.InvalidOperationException)
            {
                // DialogResult can only be set on a window shown with ShowDialog.
            }
            // Runs whether or not setting DialogResult succeeded, so a window shown without
            // ShowDialog still closes.
            Close();
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            _priceCheckViewModel.EventOpenCustomerPickerForm -= PriceCheckViewModel_EventOpenCustomerPickerForm;
            _priceCheckViewModel.EventOpenInventoryPickerForm -= PriceCheckViewModel_EventOpenInventoryPickerForm;
            _priceCheckViewModel.EventOpenBarcodePickerForm -= PriceCheckViewModel_EventOpenBarcodePickerForm;
            _priceCheckViewModel.EventClosePOSForm -= PriceCheckViewModel_EventClosePOSForm;

            base.OnClosing(e);
        }


        /// <summary>
        /// Selected rows keep their conditional-formatting value instead of the default selection
        /// appearance.
        /// </summary>
        private void TableView_CustomCellAppearance(object sender, CustomCellAppearanceEventArgs e)
        {
            if (e.RowSelectionState != SelectionState.None)
            {
                e.Result = e.ConditionalValue;
                e.Handled = true;
            }
        }


        /// <summary>
        /// Only the width depends on the screen; for example, a width of 1366 falls in the
        /// 1280–1399 band and gives 700.
        /// </summary>
        public void SetWindowStyle()
        {
            int iScreenWidth = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width;

            if (iScreenWidth >= 1400)
            {
                this.Width = 800;
            }
            else if (iScreenWidth < 1400 && iScreenWidth >= 1280)
            {
                this.Width = 700;
            }
            else if (iScreenWidth < 1280)
            {
                this.Width = 600;
            }
        }
    }

}
