/*
 * Shows the transaction order number settings window over a caller-supplied view model; the view
 * model's close event ends the dialog with a true result, while the button closes it without one.
 */
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.ViewModels;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.ViewModels.Inventory.Processing;

namespace Palladium.ControlPanel.CompanySetup
{
    /// <summary>
    /// Interaction logic for TransactionOrderNumber.xaml
    /// </summary>
    public partial class TransactionOrderNumber : Palladium.Views.ViewBase
    {
        public TransactionOrderNumberViewModel _transactionOrderNumberViewModel;
        public TransactionOrderNumber(TransactionOrderNumberViewModel transactionOrderNumberViewModel)
        {

            InitializeComponent();
            this._transactionOrderNumberViewModel = transactionOrderNumberViewModel;
            this.DataContext = _transactionOrderNumberViewModel;
            _transactionOrderNumberViewModel.EventCloseForm += TransactionOrderNumberViewModel_EventCloseForm;
        }

        private void TransactionOrderNumberViewModel_EventCloseForm()
        {
            // A true result lets the caller tell a view-model-driven close from the button close,
            // which leaves DialogResult unset.
            DialogResult = true;
            Close();
        }

        private void Button_Click(object sender, System.Windows.RoutedEventArgs e)
        {
            Close();
        }
    }
}
