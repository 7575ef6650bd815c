/*
 * Hosts the linked-accounts window, whose view model raises events that this code-behind answers
 * by closing the window or by showing a modal account picker and copying the picked account back.
 * Shared variables are loaded before the view is built and stored back just before closing, and
 * both event handlers are detached again when the window closes.
 */
using System.Windows;

using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Enums;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for LinkedAccounts.xaml
    /// </summary>
    public partial class LinkedAccounts : ViewBase
    {
        #region Variable Declaration

        LinkedAccountsViewModel linkedAccountsViewModel;

        #endregion Variable Declaration

        #region Constructor

        public LinkedAccounts(bool isDisplayDA = false)
        {
            SetCommonVariables.GetVariablesValue();
            InitializeComponent();

            linkedAccountsViewModel = new LinkedAccountsViewModel(isDisplayDA);
            linkedAccountsViewModel.eventCloseWindow += new LinkedAccountsViewModel.dlgtCloseWindow(CloseWindow);
            linkedAccountsViewModel.eventOpenAccountPicker += new LinkedAccountsViewModel.dlgtOpenAccountPicker(openAccountPickeWindow);

            this.DataContext = linkedAccountsViewModel;
        }

        #endregion Constructor

        #region Methods

        /// <summary>
        /// On OK the picker's account-department string and description are copied over; on cancel
        /// both are reset to empty strings, so the view model never keeps a previous pick.
        /// </summary>
        private void openAccountPickeWindow(AcctToFind AccountType, bool bShowLastYear, bool bShowDepartment)
        {
            AccountPickerViewModel objAccountPickerViewModel = new AccountPickerViewModel(AccountType, bShowLastYear, bShowDepartment);

            // ShowDialog blocks until the picker closes; only a true result counts as a pick,
            // while false or null clears it.
            bool? bResult = new AccountPicker(objAccountPickerViewModel) { Owner = this }.ShowDialog();

            if (bResult == true)
            {
                linkedAccountsViewModel.PickedAcctDeptString = objAccountPickerViewModel.PickedAcctDeptString;
                linkedAccountsViewModel.PickedAccountDesc = objAccountPickerViewModel.PickedAccountDesc;
            }
            else
            {
                linkedAccountsViewModel.PickedAcctDeptString = string.Empty;
                linkedAccountsViewModel.PickedAccountDesc = string.Empty;
            }
        }

        private void CloseWindow()
        {
            SetCommonVariables.SetVariablesValue();
            this.Close();
        }

        #endregion Methods

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Removing a fresh delegate works because delegates compare equal by target and
            // method, so this detaches the constructor's handler.
            linkedAccountsViewModel.eventCloseWindow -= new LinkedAccountsViewModel.dlgtCloseWindow(CloseWindow);
            linkedAccountsViewModel.eventOpenAccountPicker -= new LinkedAccountsViewModel.dlgtOpenAccountPicker(openAccountPickeWindow);

            base.OnClosing(e);
        }
    }
}
