/*
 * Invoice notes dialog bound to a view model passed in by the caller, which closes the window
 * through its close event and supplies the dialog result.
 */
using DevExpress.XtraPrinting.Native;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for InvoiceNotes.xaml
    /// </summary>
    public partial class InvoiceNotes : ViewBase
    {
        InvoiceNotesViewModel _invoiceNotesViewModel;
		InterestBillingViewModel _interestBillingViewModel = new ViewModels.AccountsReceivable.InterestBillingViewModel();

        public InvoiceNotes(InvoiceNotesViewModel invoiceNotesViewModel)
        {
            InitializeComponent();
            // Keeps the window no taller than a maximized window on the primary screen, so it
            // cannot grow past the screen.
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            _invoiceNotesViewModel = invoiceNotesViewModel;
            this.DataContext = _invoiceNotesViewModel;
			_invoiceNotesViewModel.EventCloseInvoiceNotesForm += _invoiceNotesViewModel_EventCloseInvoiceNotesForm; ;
        }
        

        private void _invoiceNotesViewModel_EventCloseInvoiceNotesForm(bool isOK)
        {
            this.DialogResult = isOK;
            this.Close();
        }
    }
}
