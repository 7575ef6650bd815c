/*
 * Hosts the customer list, bound to the CustomersViewModel passed to the constructor. The view
 * model asks for dialogs by raising two events, and this window answers each with a modal window:
 * the add/edit form, built on the view model sent with the event, or the advanced search picker,
 * whose chosen text is copied back into the view model's search. Both handlers are detached when
 * the window closes, and the home bar button hands the window to CommonFunctions.SetToHome.
 */
using DevExpress.Xpf.Bars;
using System;
using System.Windows;
using System.Windows.Controls;
using static Palladium.ViewModels.AccountsReceivable.CustomersViewModel;
using Palladium.ViewModels.AccountsReceivable;
using System.ComponentModel;
using Palladium.Common.Helpers;
using DevExpress.Xpf.Grid;
using System.Windows.Controls.Primitives;
using Palladium.Common;
using Palladium.CustomControls;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for Customers.xaml
    /// </summary>
    public partial class Customers : ViewBase
    {
        CustomersViewModel _customersViewModel;
        CustomerAddEdit _customerAddEdit;
        CustomerAdvanceSearchPicker _customerAdvanceSearchPicker;
        public Customers(CustomersViewModel customersViewModel)
        {
            InitializeComponent();
            _customersViewModel = customersViewModel;
            DataContext = _customersViewModel;
            // The view model holds these handlers until OnClosing removes them, so each
            // subscription here must stay paired with a removal there.
            _customersViewModel.EventOpenAddEditCustomerForm += _customersViewModel_EventOpenAddEditCustomerForm;
            _customersViewModel.EventOpenAdvanceCustomerSearchPicker += _customersViewModel_EventOpenAdvanceCustomerSearchPicker;
        }

        void _customersViewModel_EventOpenAddEditCustomerForm(CustomersViewModel customersViewModel)
        {
            _customerAddEdit = new CustomerAddEdit(customersViewModel);
            // Owning the dialog keeps it in front of this window, and ShowDialog blocks until it
            // closes.
            _customerAddEdit.Owner = this;
            _customerAddEdit.ShowDialog();
        }
        void _customersViewModel_EventOpenAdvanceCustomerSearchPicker()
        {
            // The picker edits the view model's own picker object, so its search text is read back
            // from that same object afterwards.
            _customerAdvanceSearchPicker = new CustomerAdvanceSearchPicker(_customersViewModel.CustomerAdvanceSearchPickerViewModelObj);
            bool? dialogResult = _customerAdvanceSearchPicker.ShowDialog();
            // Cancelling or closing the picker any other way leaves SearchText unchanged, and an
            // empty picker text also changes nothing.
            if (dialogResult == true)
            {
                if (!String.IsNullOrEmpty(_customersViewModel.CustomerAdvanceSearchPickerViewModelObj.CustomerPickerTextSearch))
                {
                    _customersViewModel.IsExactMatch = true;
                    _customersViewModel.SearchText = _customersViewModel.CustomerAdvanceSearchPickerViewModelObj.CustomerPickerTextSearch;
                }
                if (!String.IsNullOrEmpty(_customersViewModel.CustomerAdvanceSearchPickerViewModelObj.CustomerPickerTextSearch))
                {
                    _customersViewModel.IsExactMatch = false;
                }
            }
        }
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _customersViewModel.EventOpenAddEditCustomerForm -= _customersViewModel_EventOpenAddEditCustomerForm;
            _customersViewModel.EventOpenAdvanceCustomerSearchPicker -= _customersViewModel_EventOpenAdvanceCustomerSearchPicker;
            base.OnClosing(e);
        }
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
    }
}
