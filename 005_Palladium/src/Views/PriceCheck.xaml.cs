/*
 * Connects a PriceCheckViewModel to three lookup dialogs. The view model raises events, and this
 * window's handlers open a customer picker, an inventory picker or an input box modally. The two
 * picker handlers copy the picked number and description into the view model themselves and report
 * success as a bool. The barcode handler returns the entered text, and all three handlers are
 * unsubscribed when the window closes.
 */
using System.Windows;
using Palladium.ViewModels;
using System.ComponentModel;

using Palladium.Common.Enums;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for PriceCheck.xaml
    /// </summary>
    public partial class PriceCheck : ViewBase
    {
        PriceCheckViewModel _priceCheckViewModel;
        public PriceCheck(PriceCheckViewModel priceCheckViewModel)
        {
            InitializeComponent();

            _priceCheckViewModel = priceCheckViewModel;
            _priceCheckViewModel.EventOpenCustomerPickerForm += new PriceCheckViewModel.DlgtOpenCustomerPickerForm(PriceCheckViewModel_EventOpenCustomerPickerForm);
            _priceCheckViewModel.EventOpenInventoryPickerForm += PriceCheckViewModel_EventOpenInventoryPickerForm;
            _priceCheckViewModel.EventOpenBarcodePickerForm += PriceCheckViewModel_EventOpenBarcodePickerForm;
            this.DataContext = _priceCheckViewModel;
        }

        private string PriceCheckViewModel_EventOpenBarcodePickerForm(string prompt, string title)
        {
            CustomInputBox customInputBox = new CustomInputBox(prompt, title);
            // A cancelled input box yields null here, not the empty ReturnValue the box sets on
            // cancel.
            if (customInputBox.ShowDialog() == true)
            {
                return customInputBox.ReturnValue;
            }
            return null;
        }

        private bool PriceCheckViewModel_EventOpenInventoryPickerForm()
        {
            // The inventory picker searches both bundled and manufactured items and is initialized
            // with true before it is shown.
            InventoryPickerViewModel inventoryPickerViewModel = new InventoryPickerViewModel(InventoryTypeFind.BothBundledAndManufactured);
            inventoryPickerViewModel.InitializeData(true);
            InventoryPicker inventoryPickerView = new InventoryPicker(inventoryPickerViewModel);
            if (inventoryPickerView.ShowDialog() == true)
            {
                // Only an OK result copies the picked part into the view model; cancel leaves
                // InvNumber and InvDescription unchanged and returns false.
                _priceCheckViewModel.InvNumber = inventoryPickerViewModel.PickedPartNumber;
                _priceCheckViewModel.InvDescription = inventoryPickerViewModel.PickedPartDescription;
                return true;
            }

            return false;
        }

        private bool PriceCheckViewModel_EventOpenCustomerPickerForm()
        {
            CustomerPickViewModel customerViewModel = new CustomerPickViewModel();
            CustomerPicker customerPickerView = new CustomerPicker(customerViewModel);

            if (customerPickerView.ShowDialog() == true)
            {
                _priceCheckViewModel.CustomerNumber = customerViewModel.CustName;
                _priceCheckViewModel.CustomerDescrption = customerViewModel.CustDesc;
                return true;
            }

            return false;
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Removing the handlers on close means later events from the view model no longer
            // reach this window.
            _priceCheckViewModel.EventOpenCustomerPickerForm -= new PriceCheckViewModel.DlgtOpenCustomerPickerForm(PriceCheckViewModel_EventOpenCustomerPickerForm);
            _priceCheckViewModel.EventOpenInventoryPickerForm -= PriceCheckViewModel_EventOpenInventoryPickerForm;
            _priceCheckViewModel.EventOpenBarcodePickerForm -= PriceCheckViewModel_EventOpenBarcodePickerForm;
            base.OnClosing(e);
        }
    }
}
