/*
 * Shows item details for a sales invoice using a view model it creates from the invoice, waybill,
 * service type, sales source, adjust flag, customer number and ship-to values passed in. The view
 * model can request the parcel-types window, which opens modally. It can also close this window
 * with a result that becomes the dialog result.
 */
using Palladium.Common.Enums;
using Palladium.ViewModels.AccountsReceivable;
using System.ComponentModel;
using System.Windows;

namespace Palladium.Views.AccountsReceivable
{
    public partial class SalesInvoiceItemDetails : ViewBase
    {
        private SalesInvoiceItemDetailsViewModel _salesInvoiceItemDetailsViewModel;
        public SalesInvoiceItemDetails(string invoiceNo, string wayBillNo, string serviceType, ARSalesType salesFrom, bool isAdjust, 
            string custNumber, string shipTo)
        {
            InitializeComponent();
            // Caps the window height at the maximized primary screen height.
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            this._salesInvoiceItemDetailsViewModel = new SalesInvoiceItemDetailsViewModel(invoiceNo, wayBillNo, serviceType, salesFrom, isAdjust, 
                custNumber, shipTo);
            this._salesInvoiceItemDetailsViewModel.EventOpenParcelTypesForm += new SalesInvoiceItemDetailsViewModel.DlgtOpenParcelTypesForm(SalesInvoiceItemDetailsViewModel_EventOpenParcelTypesForm);
            this._salesInvoiceItemDetailsViewModel.EventCloseForm += new SalesInvoiceItemDetailsViewModel.DlgtCloseForm(SalesInvoiceItemDetailsViewModel_EventCloseForm);
            this.DataContext = this._salesInvoiceItemDetailsViewModel;
        }

        private void SalesInvoiceItemDetailsViewModel_EventOpenParcelTypesForm()
        {
            // Each request creates a new parcel types window, which builds its own view model and
            // so shares no state with this window's view model.
            ParcelTypes parcelTypes = new ParcelTypes();
            parcelTypes.ShowDialog();
        }

        private void SalesInvoiceItemDetailsViewModel_EventCloseForm(bool isOk)
        {            
            // DialogResult is set before Close, so a caller that opened this window with
            // ShowDialog receives isOk as the return value.
            this.DialogResult = isOk;
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            this._salesInvoiceItemDetailsViewModel.EventCloseForm -= new SalesInvoiceItemDetailsViewModel.DlgtCloseForm(SalesInvoiceItemDetailsViewModel_EventCloseForm);
            base.OnClosing(e);
        }
    }
}
