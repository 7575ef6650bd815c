/*
 * Dialog for picking a linked customer, driven by a view model the caller passes in. The view
 * model's pick event sets the dialog result to its flag and closes the window. Each change in the
 * customer selector asks the view model to update its OK button. The pick handler is removed in
 * OnClosing, so the view model no longer refers to this window.
 */
using NorreLio.Palladium.Common;
using Palladium.ViewModels;
using static NorreLio.Palladium.Common.Settings.mEntEnums;
using DevExpress.Xpf.Grid;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for LinkedCustomer.xaml
    /// </summary>
    public partial class LinkedCustomer : ViewBase
    {
        private Palladium.ViewModels.LinkedCustomerViewModel _linkedCustomerViewModel;

        public LinkedCustomer(Palladium.ViewModels.LinkedCustomerViewModel linkedCustomerViewModel)
        {
            InitializeComponent();
            this._linkedCustomerViewModel = linkedCustomerViewModel;
            this.DataContext = _linkedCustomerViewModel;
            this._linkedCustomerViewModel.EventPickLinkedCustomerForm += new LinkedCustomerViewModel.DlgtPickLinkedCustomerForm(_linkedCustomerViewModel_EventPickLinkedCustomerForm);
        }

        private void _linkedCustomerViewModel_EventPickLinkedCustomerForm(bool isOk)
        {
            // DialogResult carries isOk back to the caller of ShowDialog, telling it whether a
            // customer was confirmed.
            this.DialogResult = isOk;
            this.Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            this._linkedCustomerViewModel.EventPickLinkedCustomerForm -= new LinkedCustomerViewModel.DlgtPickLinkedCustomerForm(_linkedCustomerViewModel_EventPickLinkedCustomerForm);
            base.OnClosing(e);
        }

        private void SelectedCustomerChange_EditValueChanged(object sender, DevExpress.Xpf.Editors.EditValueChangedEventArgs e)
        {
            // The OK button state is worked out in the view model; the view only reports that the
            // selection changed.
            this._linkedCustomerViewModel.ManageOkButton();
        }
    }
}
