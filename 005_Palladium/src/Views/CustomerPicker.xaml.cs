/*
 * Hosts the customer pick dialog over a CustomerPickViewModel. The view model does the work and
 * raises events, and this window answers them. For the search and add/edit events it opens the
 * advanced customer search, document search or customer add/edit dialog modally, then feeds the
 * outcome back as search text or a customer reload. When the view model raises its pick event, the
 * window closes with that value as its DialogResult. On load it hides the New button if a terminal
 * setup file exists, and it moves keyboard focus into the search editor.
 */
using DevExpress.Xpf.Grid;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using Palladium.Views.AccountsReceivable;
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.IO;
using System.Xml.Serialization;
using DevExpress.Xpf.Bars;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for CustomerPicker.xaml
    /// </summary>
    public partial class CustomerPicker : ViewBase
    {
        CustomerPickViewModel _customerPickViewModel = null;
        CustomerAdvanceSearchPicker _customerAdvanceSearchPicker = null;
        DocumentSearchPicker _documentSearchPicker = null;
        private bool IsFromCustPicker = true;
     
        private CustomerAddEdit _customerAddEdit = null;
        CustomersViewModel _customersViewModel = null;

        public CustomerPicker(CustomerPickViewModel customerPickViewModel)
        {
            InitializeComponent();

            _customerPickViewModel = customerPickViewModel;
            this.DataContext = customerPickViewModel;
            // Handlers are attached before the window is shown, so events the view model raises
            // while the dialog is open reach this window.
            _customerPickViewModel.eventPickCustomer += new CustomerPickViewModel.dlgtPickCustomer(customerPickViewModel_eventPickCustomer);
            _customerPickViewModel.EventOpenAdvanceCustomerSearchPickerForm += new CustomerPickViewModel.DlgtOpenAdvanceCustomerSearchPickerForm(_customerPickViewModel_EventOpenAdvanceCustomerSearchPickerForm);
            _customerPickViewModel.EventOpenDocumentSearchPickerForm += new CustomerPickViewModel.DlgtOpenDocumentSearchPickerForm(_customerPickViewModel_EventOpenDocumentSearchPickerForm);
            _customerPickViewModel.EventOpenAddEditCustomerForm += new CustomerPickViewModel.DlgtOpenAddEditCustomerForm(_customerPickViewModel_EventOpenAddEditCustomerForm);
            this.Loaded += CustomerPicker_Loaded;
        }

        private void CustomerPicker_Loaded(object sender, RoutedEventArgs e)
        {
            // Only the presence of the file counts, not its contents: any TerminalSetup.xml under
            // the Palladium folder of the roaming application data folder hides the New button.
            string AppSettingFilename = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalSetup.xml";
            if (System.IO.File.Exists(AppSettingFilename))
            {
                btnNew.IsVisible = false;
            }

            System.Windows.Threading.Dispatcher currentDispatcher = Application.Current.MainWindow.Dispatcher;
            // The outer call runs at Send priority and queues the inner one at the default Normal
            // priority. Focusing therefore waits until work already queued for the newly loaded
            // window has run, so the search editor exists and can take focus.
            currentDispatcher.BeginInvoke(new System.Action(() => currentDispatcher.BeginInvoke(new Action(SetFocusIntoNodeEditor))), System.Windows.Threading.DispatcherPriority.Send);
        }

        private void SetFocusIntoNodeEditor()
        {
            // This assumes the search bar item has at least one link and that the link's editor
            // has been created. Otherwise the index or the cast result fails.
            UIElement editor = (txtSearch.Links[0] as BarEditItemLink).Editor;
            editor.Focus();
        }

        public void customerPickViewModel_eventPickCustomer(bool isOk)
        {
            // Setting DialogResult closes a window shown with ShowDialog, and WPF throws if the
            // window was not shown modally. The explicit Close follows.
            this.DialogResult = isOk;
            this.Close();
        }

        void _customerPickViewModel_EventOpenAdvanceCustomerSearchPickerForm()
        {

            // The dialog edits the search view model object held by the pick view model, so what
            // the user entered stays readable here after the dialog closes.
            _customerAdvanceSearchPicker = new CustomerAdvanceSearchPicker(_customerPickViewModel.CustomerAdvanceSearchPickerViewModelObj);
            bool? result = _customerAdvanceSearchPicker.ShowDialog();

            // A cancelled or unset result (false or null) leaves the current search text and match
            // mode unchanged.
            if (result == true)
            {
                if (!string.IsNullOrEmpty(_customerPickViewModel.CustomerAdvanceSearchPickerViewModelObj.CustomerPickerTextSearch))
                {
                    _customerPickViewModel.IsExactMatch = true;
                    _customerPickViewModel.SearchText = _customerPickViewModel.CustomerAdvanceSearchPickerViewModelObj.CustomerPickerTextSearch;
                }
                if (!string.IsNullOrEmpty(_customerPickViewModel.CustomerAdvanceSearchPickerViewModelObj.CustomerPickerTextSearch))
                {
                    _customerPickViewModel.IsExactMatch = false;
                }
            }

        }

        void _customerPickViewModel_EventOpenDocumentSearchPickerForm()
        {

            _documentSearchPicker = new DocumentSearchPicker(_customerPickViewModel.DocumentSearchPickerViewModelObj);
            bool? result = _documentSearchPicker.ShowDialog();
            if (result == true)
            {
                // Only the customer name of the chosen document is carried over as search text.
                // With no selection the search stays as it was.
                if (_customerPickViewModel.DocumentSearchPickerViewModelObj.SelectedDocumentSearchData != null)
                {
                    _customerPickViewModel.SearchText = _customerPickViewModel.DocumentSearchPickerViewModelObj.SelectedDocumentSearchData.CustomerName;
                }
            }
        }

        void _customerPickViewModel_EventOpenAddEditCustomerForm(CustomersViewModel _customersViewModel)
        {
            // The parameter hides the field of the same name, so this dialog uses the view model
            // passed with the event.
            _customerAddEdit = new CustomerAddEdit(_customersViewModel);
            _customerAddEdit.Owner = this;
            _customerAddEdit.ShowDialog();
            // Customers are reloaded whatever the add/edit dialog returned, so a saved new or
            // changed customer shows in the list.
            _customerPickViewModel.PreCustomerLoad();
        }

        /// <summary>
        /// Detaches handlers from the view model, which can outlive this window, before normal
        /// closing runs.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _customerPickViewModel.eventPickCustomer -= new CustomerPickViewModel.dlgtPickCustomer(customerPickViewModel_eventPickCustomer);
            _customerPickViewModel.EventOpenDocumentSearchPickerForm -= new CustomerPickViewModel.DlgtOpenDocumentSearchPickerForm(_customerPickViewModel_EventOpenDocumentSearchPickerForm);

            if (_customersViewModel != null)
            {
                _customersViewModel.EventOpenAddEditCustomerForm -= new CustomersViewModel.DlgtOpenAddEditCustomerForm(_customerPickViewModel_EventOpenAddEditCustomerForm);
            }
            base.OnClosing(e);

        }
        
    }
}
