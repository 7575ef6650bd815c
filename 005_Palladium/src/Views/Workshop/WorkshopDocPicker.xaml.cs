/*
 * A modal search dialog for workshop documents, bound to a WorkshopDocPickerViewModel. The
 * constructor sets the window icon from the transaction type being searched and subscribes four
 * view model events. Three of them ask the window to open a nested dialog (customer, owner or
 * serviceable items), and each handler returns true only when that dialog's ShowDialog returns
 * true. The customer and owner handlers write the chosen name into PickedCustomerOwner and switch
 * off selection. The fourth event closes this dialog with a result for the caller.
 */
namespace Palladium.Views.Workshop
{
    using Common.Helpers;
    using Palladium.ViewModels.Workshop;
    using System;
    using System.ComponentModel;
    using System.Windows;

    /// <summary>
    /// Interaction logic for WorkshopDocPicker.xaml
    /// </summary>
    public partial class WorkshopDocPicker : ViewBase
    {
        private WorkshopDocPickerViewModel _workshopDocPickerViewModel;

        public WorkshopDocPicker(WorkshopDocPickerViewModel workshopDocPickerViewModel) : base()
        {
            InitializeComponent();
            _workshopDocPickerViewModel = workshopDocPickerViewModel;
            this.DataContext = _workshopDocPickerViewModel;
            // SetIcon also sets EnablePanelDates on the view model for some transaction types, not
            // just the icon.
            SetIcon(_workshopDocPickerViewModel);

            _workshopDocPickerViewModel.EventOpenCustomerPickerForm += WorkshopDocPickerViewModel_eventOpenCustomerPickerForm;
            _workshopDocPickerViewModel.EventOpenServiceableItemsForm += WorkshopDocPickerViewModel_eventOpenServiceableItemsForm;
            _workshopDocPickerViewModel.EventCloseWorkshopDocPickerForm += WorkshopDocPickerViewModel_eventCloseWorkshopDocPickerForm;
            _workshopDocPickerViewModel.EventOpenOwnerPickerForm += _workshopDocPickerViewModel_EventOpenOwnerPickerForm;
        }

        /// <summary>
        /// If the owner picker returns false or null, this returns false and leaves the view model
        /// unchanged.
        /// </summary>
        private bool _workshopDocPickerViewModel_EventOpenOwnerPickerForm()
        {
            Palladium.ViewModels.ViewModels.Common.OwnerPickerViewModel ownerPickerViewModel = new Palladium.ViewModels.ViewModels.Common.OwnerPickerViewModel();
            Common.OwnerPicker oPicker = new Common.OwnerPicker(ownerPickerViewModel);
            if (oPicker.ShowDialog() == true)
            {
                // Takes the name from the picker's SelectedOwner once the user confirms.
                _workshopDocPickerViewModel.PickedCustomerOwner = ownerPickerViewModel.SelectedOwner.OwnerName;
                // Selection is disabled once a customer or owner has been chosen.
                _workshopDocPickerViewModel.IsSelectionEnabled = false;
                return true;
            }
            return false;
        }

        /// <summary>
        /// The caller's ShowDialog on this picker returns isOk.
        /// </summary>
        private void WorkshopDocPickerViewModel_eventCloseWorkshopDocPickerForm(bool isOk)
        {
            this.DialogResult = isOk;
            Close();
        }

        private bool WorkshopDocPickerViewModel_eventOpenCustomerPickerForm()
        {
            Palladium.ViewModels.CustomerPickViewModel custPickerViewModel = new Palladium.ViewModels.CustomerPickViewModel(true, "", false, "", "", false, false, false, false);
            CustomerPicker custpicker = new CustomerPicker(custPickerViewModel);
            if (custpicker.ShowDialog() == true)
            {
                // Customer picks and owner picks write to the same PickedCustomerOwner property,
                // so the later pick replaces the earlier one.
                _workshopDocPickerViewModel.PickedCustomerOwner = custPickerViewModel.CustName;
                _workshopDocPickerViewModel.IsSelectionEnabled = false;
                return true;
            }
            return false;
        }
        /// <summary>
        /// Opens the serviceable items window without passing any data and reports only whether it
        /// returned true.
        /// </summary>
        private bool WorkshopDocPickerViewModel_eventOpenServiceableItemsForm()
        {
            ServiceableItems custpicker = new ServiceableItems();
            if (custpicker.ShowDialog() == true)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Detaches the customer-picker and close handlers before the base closing logic runs.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _workshopDocPickerViewModel.EventOpenCustomerPickerForm -= WorkshopDocPickerViewModel_eventOpenCustomerPickerForm;
            _workshopDocPickerViewModel.EventCloseWorkshopDocPickerForm -= WorkshopDocPickerViewModel_eventCloseWorkshopDocPickerForm;
            base.OnClosing(e);
        }

        private void SetIcon(WorkshopDocPickerViewModel workshopDocPickerViewModel)
        {
            string baseUri = "pack://application:,,,/Palladium.Assets;component/";

            switch (workshopDocPickerViewModel._toFind)
            {
                case Common.Enums.WSTransactionType.WorkOrder:
                    baseUri += "Workshop/Clipboard.png";
                    break;
                case Common.Enums.WSTransactionType.Analysis:
                    baseUri += "Workshop/Analyze.png";
                    break;
                case Common.Enums.WSTransactionType.InvoiceToCustomer:
                    baseUri += "Workshop/Invoice.png";
                    break;
                case Common.Enums.WSTransactionType.WIP:
                    baseUri += "Workshop/WIP.png";
                    break;
                case Common.Enums.WSTransactionType.JobTemplate:
                    baseUri += "Workshop/JobTemplate.ico";
                    workshopDocPickerViewModel.EnablePanelDates = false;
                    break;
                // Any transaction type not listed above gets the SI icon.
                default:
                    baseUri += "Workshop/SI.png";
                    workshopDocPickerViewModel.EnablePanelDates = false;
                    break;
            }

            System.Uri iconUri = new System.Uri(baseUri, UriKind.RelativeOrAbsolute);
            // BitmapFrame.Create loads the image at the pack URI, and the result becomes the
            // window icon.
            this.Icon = System.Windows.Media.Imaging.BitmapFrame.Create(iconUri);
        }
    }
}
