/*
 * Configuration window for the Zambia EFD register that creates its own view model and turns that
 * view model's events into UI actions. One event closes the window. The other three each open a
 * modal child window, for transaction order numbers, a new ESD setup or user mapping, built from
 * the view model the event passes. Each child call blocks until that window closes.
 */
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup;
using System.ComponentModel;

namespace Palladium.ControlPanel.CompanySetup
{
    /// <summary>
    /// Interaction logic for ZambiaEFDRegisterConfig.xaml
    /// </summary>
    public partial class ZambiaEFDRegisterConfig : Palladium.Views.ViewBase
    {
        #region "Variables"

        /// <summary>
        /// Public and created in the constructor, so code holding this window can reach the same
        /// view model the bindings use.
        /// </summary>
        public ZambiaEFDRegisterConfigViewModel _EFDRegisterConfigViewModel;

        #endregion

        #region "Event Section"

        public ZambiaEFDRegisterConfig()
        {
            InitializeComponent();
            _EFDRegisterConfigViewModel = new ZambiaEFDRegisterConfigViewModel();
            _EFDRegisterConfigViewModel.EventCloseForm += EFDRegisterConfigViewModel_EventCloseForm;
            _EFDRegisterConfigViewModel.EventOpenTransactionOrderNumberForm += EFDRegisterConfigViewModel_EventOpenTransactionOrderNumberForm;
            _EFDRegisterConfigViewModel.EventOpenNewESDSetupForm += _EFDRegisterConfigViewModel_EventOpenNewESDSetupForm;
            _EFDRegisterConfigViewModel.EventOpenNewUserMappingForm += _EFDRegisterConfigViewModel_EventOpenNewUserMappingForm;
            DataContext = _EFDRegisterConfigViewModel;
        }

        private void _EFDRegisterConfigViewModel_EventOpenNewUserMappingForm(UserMappingViewModel userMappingViewModel)
        {
            // The event supplies the child's view model, so whatever state the child needs is
            // prepared by the parent view model before the event is raised.
            UserMapping userMapping = new UserMapping(userMappingViewModel);
            userMapping.ShowDialog();
        }

        private void _EFDRegisterConfigViewModel_EventOpenNewESDSetupForm(NewESDSetupViewModel newESDSetupViewModel)
        {
            NewESDSetup frm = new NewESDSetup(newESDSetupViewModel);
            frm.ShowDialog();
        }

        private void EFDRegisterConfigViewModel_EventCloseForm()
        {
            // A plain Close with no DialogResult, so this window works whether it was shown
            // modally or not.
            Close();
        }

        private void EFDRegisterConfigViewModel_EventOpenTransactionOrderNumberForm(Palladium.ViewModels.ControlPanel.TransactionOrderNumberViewModel transactionOrderNumberViewModel)
        {
            var transactionOrderNumber = new TransactionOrderNumber(transactionOrderNumberViewModel);
            transactionOrderNumber.ShowDialog();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Removes the close and transaction-order handlers before the base closing logic runs;
            // the ESD setup and user-mapping handlers stay attached.
            _EFDRegisterConfigViewModel.EventCloseForm -= EFDRegisterConfigViewModel_EventCloseForm;
            _EFDRegisterConfigViewModel.EventOpenTransactionOrderNumberForm -= EFDRegisterConfigViewModel_EventOpenTransactionOrderNumberForm;
            base.OnClosing(e);
        }

        #endregion
    }
}
