/*
 * Shows a dialog bound to a ContractBillTypeViewModel. It closes itself when the view model raises
 * its result event, using the event's flag as the dialog result.
 */
using System.Windows;

using DevExpress.Xpf.Core;

using Palladium.ViewModels.AccountsReceivable.Maintenance;

namespace Palladium.Views.AccountsReceivable
{
    public partial class AddContractBillingTypes : ViewBase
    {
        private ContractBillTypeViewModel _contractBillTypeViewModel;

        public AddContractBillingTypes(ContractBillTypeViewModel contractBillTypeViewModel)
        {
            // The DataContext is set before InitializeComponent so the XAML bindings resolve
            // against the view model as soon as they are created.
            DataContext = contractBillTypeViewModel;
            _contractBillTypeViewModel = contractBillTypeViewModel;
            InitializeComponent();
            _contractBillTypeViewModel.EventContractBillType += ContractBillTypeViewModel_EventContractBillType;

            this.Loaded += WindowLoaded;
        }

        void ContractBillTypeViewModel_EventContractBillType(bool isOk)
        {
            DialogResult = isOk;
            Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Detaching here stops the view model from holding a reference to this closed window.
            _contractBillTypeViewModel.EventContractBillType -= ContractBillTypeViewModel_EventContractBillType;
            base.OnClosing(e);
        }
    }
}
