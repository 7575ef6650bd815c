/*
 * Dialog for adding or editing a sales order EDI record, bound to a view model shared with the
 * screen that opens it. The isEdit flag decides whether the record is loaded first and whether the
 * OK button runs the update command or the add command. The window also handles two view model
 * requests: opening the CustomerAddLinked dialog and closing itself. Both handlers are removed
 * when the window closes. Because the view model is shared, handlers left attached would make a
 * closed window react to requests meant for a later one.
 */
using DevExpress.Xpf.Grid;
using Palladium.ViewModels.AccountsReceivable;
using System;
using System.Windows;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for SalesOrderEDI.xaml
    /// </summary>
    public partial class SalesOrderEDI : ViewBase
    {
        private SalesOrderEDIViewModel _salesOrderEDIViewModel;
        public SalesOrderEDI(SalesOrderEDIViewModel salesOrderEDIViewModel, Boolean isEdit)
        {
            InitializeComponent();
            _salesOrderEDIViewModel = salesOrderEDIViewModel;
            DataContext = salesOrderEDIViewModel;

            if (isEdit)
            {
                // The record is loaded only in edit mode. In add mode the form shows whatever
                // state the shared view model already holds.
                _salesOrderEDIViewModel.LoadSalesOrderEDI();
                btnOk.Command = _salesOrderEDIViewModel.UpdateSalesOrderEDICommand;
            }
            else
            {
                btnOk.Command = _salesOrderEDIViewModel.AddSalesOrderEDICommand;
            }

            _salesOrderEDIViewModel.eventOpenCustomerAddLinkedForm += SalesOrderEDIViewModel_eventOpenCustomerAddLinkedForm;
            _salesOrderEDIViewModel.eventCloseAddForm += SalesOrderEDIViewModel_eventCloseAddForm;
            // Unsubscribing on Closed matters here because SalesOrderEDIs passes the same view
            // model to every dialog it opens.
            Closed += SalesOrderEDI_Closed;
        }

        private void SalesOrderEDI_Closed(object sender, EventArgs e)
        {
            _salesOrderEDIViewModel.eventOpenCustomerAddLinkedForm -= SalesOrderEDIViewModel_eventOpenCustomerAddLinkedForm;
            _salesOrderEDIViewModel.eventCloseAddForm -= SalesOrderEDIViewModel_eventCloseAddForm;
        }

        private void SalesOrderEDIViewModel_eventOpenCustomerAddLinkedForm()
        {
            var vm = new CustomerAddLinkedViewModel(_salesOrderEDIViewModel.Customers);
            var dialog = new CustomerAddLinked(vm);
            // Setting the owner keeps the linked-customer dialog in front of this window.
            dialog.Owner = this;
            var dialogResult = dialog.ShowDialog();

            // Linked customers are passed back only when that dialog returns true. A cancel or a
            // null result changes nothing here.
            if (dialogResult == true)
            {
                _salesOrderEDIViewModel.CustomerAddLinked(vm.CustomerAddLinkedEntities);
            }
        }

        private void SalesOrderEDIViewModel_eventCloseAddForm()
        {
            // Only the open-linked-form handler is detached before closing. The Closed handler
            // then removes both handlers.
            _salesOrderEDIViewModel.eventOpenCustomerAddLinkedForm -= SalesOrderEDIViewModel_eventOpenCustomerAddLinkedForm;
            Close();
        }

        private void CustomerTableView_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            // A null cell value is skipped, so clearing a cell leaves the previous GLN in place.
            // Whichever column changed, the value is written to the selected customer's GLN.
            if (e.Value != null)
            {
                _salesOrderEDIViewModel.SelectedCustomerEntity.GLN = e.Value.ToString();
            }
        }
    }
}
