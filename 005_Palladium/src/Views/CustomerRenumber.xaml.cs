/*
 * A dialog for renumbering a customer that binds straight to the customers view model instead of a
 * dialog-specific one. That view model raises a close event with an accept flag, which becomes the
 * dialog result before the window closes. The handler is removed in OnClosing, and the window is
 * capped at the primary screen's maximised height.
 */
using System.ComponentModel;
using System.Windows;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for CustomerRenumber.xaml
    /// </summary>
    public partial class CustomerRenumber : ViewBase
    {
        /// <summary>
        /// The customers view model passed in by the caller, used as both the data context and the
        /// source of the close event.
        /// </summary>
        Palladium.ViewModels.AccountsReceivable.CustomersViewModel _customersViewModel;
        public CustomerRenumber(CustomersViewModel customersViewModel)
        {
            InitializeComponent();
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            _customersViewModel = customersViewModel;
            this.DataContext = _customersViewModel;
            _customersViewModel.EventCloseCustomerRenumberForm += new CustomersViewModel.DlgtCloseCustomerRenumberForm(_customersViewModel_EventCloseCustomerRenumberForm);
        }

        /// <summary>
        /// Passes isOk back through DialogResult, then closes.
        /// </summary>
        private void _customersViewModel_EventCloseCustomerRenumberForm(bool isOk)
        {
            this.DialogResult = isOk;
            this.Close();
        }
        #region OnClosing
        /// <summary>
        /// Removes the close handler so the customers view model no longer refers to this window.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _customersViewModel.EventCloseCustomerRenumberForm -= new CustomersViewModel.DlgtCloseCustomerRenumberForm(_customersViewModel_EventCloseCustomerRenumberForm);
            base.OnClosing(e);
        }
        #endregion OnClosing

    }
}
