/*
 * An advanced customer search dialog bound to its view model. When the view model raises its pick
 * event with an accept flag, the flag becomes the dialog result and the window closes. The
 * subscription made in the constructor is removed in OnClosing.
 */
using DevExpress.Xpf.Core; 
using Palladium.ViewModels;

namespace Palladium.Views
{
    public partial class CustomerAdvanceSearchPicker : ViewBase
    {
        #region private variable 
        private CustomerAdvanceSearchPickerViewModel _customerAdvanceSearchPickerViewModel;
        #endregion

       #region constructor
        public CustomerAdvanceSearchPicker(CustomerAdvanceSearchPickerViewModel customerAdvanceSearchPickerViewModel)
        {
            InitializeComponent();
            _customerAdvanceSearchPickerViewModel = customerAdvanceSearchPickerViewModel;
            this.DataContext = _customerAdvanceSearchPickerViewModel;
            _customerAdvanceSearchPickerViewModel.EventPickCustomerAdvanceForm += new CustomerAdvanceSearchPickerViewModel.DlgtPickCustomerAdvanceForm(_customerAdvanceSearchPickerViewModel_EventPickCustomerAdvanceForm);
        }
        #endregion Constructor
        #region method

        /// <summary>
        /// isOk reaches the caller as the value returned by ShowDialog; setting DialogResult
        /// requires that the window was shown modally.
        /// </summary>
        private void _customerAdvanceSearchPickerViewModel_EventPickCustomerAdvanceForm(bool isOk)
        {
            this.DialogResult = isOk;
            this.Close();
        }
        #endregion method

        /// <summary>
        /// Detaches the pick handler before base closing runs, so the view model no longer refers
        /// to this window.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _customerAdvanceSearchPickerViewModel.EventPickCustomerAdvanceForm -= new CustomerAdvanceSearchPickerViewModel.DlgtPickCustomerAdvanceForm(_customerAdvanceSearchPickerViewModel_EventPickCustomerAdvanceForm);
            base.OnClosing(e);
        }
    }
}
