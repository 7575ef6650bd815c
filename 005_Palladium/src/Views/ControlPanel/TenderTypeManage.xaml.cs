/*
 * Shows a tender type add or edit form bound to a TenderTypesViewModel supplied by the caller. The
 * view model raises events to open an account picker, to open a CashGuard settings dialog, or to
 * close this window. The handlers run those dialogs and copy results back into the view model. For
 * a picked GL account, the window also asks the view model for that account's currency and stores
 * it as display text.
 */
using System.Windows;
using System.Windows.Controls;
using Palladium.ViewModels.ControlPanel;
using Palladium.Entities;
using Palladium.Common.Enums;
using Palladium.Views.ControlPanel.CompanySetup;
using static NorreLio.Palladium.Common.Settings.mEnums;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for TenderTypeManage.xaml
    /// </summary>
    public partial class TenderTypeManage : ViewBase
    {
        #region Fields
        TenderTypesViewModel _tenderTypesViewModel;
        #endregion

        #region Constructor
        public TenderTypeManage(TenderTypesViewModel tenderTypesViewModel, bool isEdit)
        {
            InitializeComponent();

            _tenderTypesViewModel = tenderTypesViewModel;
            // The caller passes isEdit, while the view model keeps the opposite flag, IsAddMode.
            _tenderTypesViewModel.IsAddMode = !isEdit;
            _tenderTypesViewModel.eventOpenAccountPicker += TenderTypesViewModel_eventOpenAccountPicker;
            _tenderTypesViewModel.eventCloseAddForm += tenderTypesViewModel_eventCloseAddForm;
            _tenderTypesViewModel.EventOpenCashGuardConfigForm += _tenderTypesViewModel_EventOpenCashGuardConfigForm;
            this.DataContext = tenderTypesViewModel;
        }
        #endregion

        #region _tenderTypesViewModel_EventOpenCashGuardConfigForm
        private void _tenderTypesViewModel_EventOpenCashGuardConfigForm()
        {
            CashGuardSettings cashGuardSettings = new CashGuardSettings();
            // The dialog is opened modally, and nothing from it is copied into the view model.
            cashGuardSettings.ShowDialog();
        }
        #endregion

        #region TenderTypesViewModel_eventOpenAccountPicker
        private void TenderTypesViewModel_eventOpenAccountPicker()
        {
            // The picker searches AcctToFind.SharedASSets with the "All Currencies" filter text.
            // Owner keeps it above this window.
            AccountPickerViewModel accountPickerViewModel = new AccountPickerViewModel(AcctToFind.SharedASSets, false, false, "All Currencies", "");
            AccountPicker accountPicker = new AccountPicker(accountPickerViewModel) { Owner = this };
            accountPicker.ShowDialog();

            if (accountPicker.DialogResult == true)
            {
                _tenderTypesViewModel.GLNumber = accountPickerViewModel.PickedAcctDeptString;
                _tenderTypesViewModel.AccountDesc = accountPickerViewModel.PickedAccountDesc;
                // Currency is looked up only when an account number came back. For example, a
                // currency named Euro with symbol € is shown as "Euro (€)".
                if (!string.IsNullOrEmpty(_tenderTypesViewModel.GLNumber))
                {
                    CurrencyEntity    CurrencyEntity = _tenderTypesViewModel.GetAccountCurrency(_tenderTypesViewModel.GLNumber);
                    _tenderTypesViewModel.AccountCurrency = CurrencyEntity.CurrencyName + " (" + CurrencyEntity.CurrencySymbol + ")";
                }
            }
        }
        #endregion

        #region tenderTypesViewModel_eventCloseAddForm
        private void tenderTypesViewModel_eventCloseAddForm()
        {
            this.Close();
        }
        #endregion

        #region OnClosing
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Detaches these two handlers from the caller's view model before the window closes.
            _tenderTypesViewModel.eventOpenAccountPicker -= TenderTypesViewModel_eventOpenAccountPicker;
            _tenderTypesViewModel.EventOpenCashGuardConfigForm -= _tenderTypesViewModel_EventOpenCashGuardConfigForm;
            base.OnClosing(e);
        }
        #endregion
    }

}
