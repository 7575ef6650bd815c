/*
 * Add and edit window for a bank configuration that shares its view model with the window that
 * opened it. The constructor chooses the OK command and which panels are enabled from the edit
 * flag, wires the refresh and verify buttons, and subscribes to the view model's close and
 * account-picker events. Picking a GL account through the picker dialog or editing a grid cell is
 * what enables OK. Both event subscriptions are dropped when the close event fires or when closing
 * goes ahead, so the shared view model stops calling into a window that is gone.
 */
namespace Palladium.Views.Business
{
    using DevExpress.Xpf.Core;
    using DevExpress.Xpf.Editors;
    using DevExpress.Xpf.Grid;
    using Palladium.CustomControls;
    using Palladium.Entities.Yodlee;
    using Palladium.ViewModels.Business.BankManager;
    using Palladium.ViewModels.ControlPanel;
    using Palladium.Views.ControlPanel;
    using System;
    using System.Windows;
    using System.Windows.Controls;

    /// <summary>
    /// Interaction logic for BankConfigurationAdd.xaml
    /// </summary>
    public partial class BankConfigurationAdd : Views.ViewBase
    {
        /// <summary>
        /// Shared with the calling window, so the panel flags and the picked account written here
        /// are seen by that window through the same object.
        /// </summary>
        private BankConfigurationsViewModel _bankConfigurationViewModel;
        public BankConfigurationAdd(BankConfigurationsViewModel bankConfigurationViewModel, Boolean isEdit)
        {
            this.InitializeComponent();
            _bankConfigurationViewModel = bankConfigurationViewModel;
            this.DataContext = _bankConfigurationViewModel;
            // Edit mode locks the bank login and bank details panels and opens only the
            // configuration panel, while add mode opens only the bank details panel. OK starts
            // disabled in both modes and is enabled later by a grid edit or an accepted account
            // pick.
            if (isEdit)
            {
                btnOk.Command = _bankConfigurationViewModel.UpdateBankConfigurationCommand;
                _bankConfigurationViewModel.IsBankLoginPanelEnabled = false;
                _bankConfigurationViewModel.IsBankConfigurationPanelEnabled = true;
                _bankConfigurationViewModel.IsEnabledOK = false;
                _bankConfigurationViewModel.IsBankDetaisPanelEnabled = false;
            }
            else
{
            btnOk.Command = _bankConfigurationViewModel.SaveBankConfigurationCommand;
            bankConfigurationViewModel.IsBankLoginPanelEnabled = false;
            _bankConfigurationViewModel.IsBankConfigurationPanelEnabled = false;
            _bankConfigurationViewModel.IsEnabledOK = false;
                _bankConfigurationViewModel.IsBankDetaisPanelEnabled = true;
            }
            btnRefreshBank.Command = bankConfigurationViewModel.RefreshBankCommand;
            btnVefiry.Command = bankConfigurationViewModel.VerifyBankConfigurationCommand;

            // These handlers are removed when the view model raises its close event or when the
            // window is closed another way.
            _bankConfigurationViewModel.eventCloseAddEditBankConfigurationForm += new BankConfigurationsViewModel.dlgtCloseAddEditAssetForm(_bankConfigurationViewModel_eventCloseAddEditBankConfigurationForm);
            _bankConfigurationViewModel.EventOpenAccountPickerForm += new BankConfigurationsViewModel.DlgtOpenAccountPickerForm(_bankConfigurationViewModel_EventOpenAccountPickerForm);
            Loaded += new RoutedEventHandler(WindowLoaded);
        }
        /// <summary>
        /// Shows the account picker modally and, only when it is accepted, assigns the picked
        /// account string to the current bank account unless an entry in BankAccounts already
        /// carries the same string.
        /// </summary>
        private void _bankConfigurationViewModel_EventOpenAccountPickerForm(AccountPickerViewModel accountPickerViewModel)
        {
            AccountPicker frm = new AccountPicker(accountPickerViewModel);
            frm.ShowDialog();
            if (frm.DialogResult == true)
            {
                // On a match the message is shown and the method returns before the assignment, so
                // picking an account already held by another row leaves BankAccount and the OK
                // state unchanged.
                foreach (var item in _bankConfigurationViewModel.BankAccounts)
                {
                    if(item.PalladiumBankAccount == accountPickerViewModel.PickedAcctDeptString)
                    {
                        MessageBox.Show("This account is already used." + System.Environment.NewLine + "Please select another GL account number.", "Palladium Accounting", MessageBoxButton.OK,MessageBoxImage.Information);
                        return;
                    }
                }
                _bankConfigurationViewModel.BankAccount.PalladiumBankAccount = accountPickerViewModel.PickedAcctDeptString;
                _bankConfigurationViewModel.IsEnabledOK = true;
                tvBank.FocusedRowHandle = -1;
            }
        }
        /// <summary>
        /// Unsubscribes before calling Close. Close then runs OnClosing, which removes the same
        /// handlers again, and removing a delegate that is no longer subscribed does nothing.
        /// </summary>
        private void _bankConfigurationViewModel_eventCloseAddEditBankConfigurationForm()
        {
            _bankConfigurationViewModel.eventCloseAddEditBankConfigurationForm -= new BankConfigurationsViewModel.dlgtCloseAddEditAssetForm(_bankConfigurationViewModel_eventCloseAddEditBankConfigurationForm);
            _bankConfigurationViewModel.EventOpenAccountPickerForm -= new BankConfigurationsViewModel.DlgtOpenAccountPickerForm(_bankConfigurationViewModel_EventOpenAccountPickerForm);
            this.Close();
        }

        /// <summary>
        /// Any change to a grid cell is treated as an edit worth saving, so OK is enabled.
        /// </summary>
        private void TvBank_CellValueChanging(object sender, CellValueChangedEventArgs e)
        {
            try
            {
                _bankConfigurationViewModel.IsEnabledOK = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// base.OnClosing runs first so that, when a handler cancels the close and the window stays
        /// open, its subscriptions are kept.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            if (!e.Cancel)
            {
                _bankConfigurationViewModel.eventCloseAddEditBankConfigurationForm -= new BankConfigurationsViewModel.dlgtCloseAddEditAssetForm(_bankConfigurationViewModel_eventCloseAddEditBankConfigurationForm);
                _bankConfigurationViewModel.EventOpenAccountPickerForm -= new BankConfigurationsViewModel.DlgtOpenAccountPickerForm(_bankConfigurationViewModel_EventOpenAccountPickerForm);
            }
        }
    }
}
