/*
 * Lists contract billing types and opens an add form whenever the view model asks for one,
 * building the modal dialog around the view model the request supplies.
 */
using Palladium.ViewModels.AccountsReceivable.Maintenance;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for ContractBillingTypes.xaml
    /// </summary>
    public partial class ContractBillingTypes : ViewBase
    {
        private ContractBillingTypesViewModel _contractBillingTypesViewModel;
        public ContractBillingTypes(ContractBillingTypesViewModel contractBillingTypesViewModel)
        {
            InitializeComponent();
            _contractBillingTypesViewModel = contractBillingTypesViewModel;
            this.DataContext = _contractBillingTypesViewModel;
            _contractBillingTypesViewModel.EventDlgtOpenContractBillTypeForm += ContractBillingTypesViewModel_EventDlgtOpenContractBillTypeForm;
        }

        private bool ContractBillingTypesViewModel_EventDlgtOpenContractBillTypeForm(ContractBillTypeViewModel contractBillTypeViewModel)
        {
            var addContractBilling = new AddContractBillingTypes(contractBillTypeViewModel);
            // ShowDialog returns a nullable bool, so only an explicit true is reported as true; a
            // cancelled or null result is reported as false.
            var result = addContractBilling.ShowDialog();
            if (result == true)
                return true;
            else
                return false;
        }
    }
}
