/*
 * Shows the pick-ticket list and prints the tickets the user has checked when the view model
 * raises its print event. The handler creates a separate print view model. It calls AutoPrint with
 * each checked ticket's document number, then calls BatchListPrint once after the loop. On
 * closing, the view model's BeforeClose runs first, then the print handler is detached, and then
 * the base close logic runs.
 */
using DevExpress.Xpf.Bars;
using Palladium.Common.Helpers;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.Warehouse;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.Warehouse
{
    /// <summary>
    /// Interaction logic for PickTickets.xaml
    /// </summary>
    public partial class PickTickets : ViewBase
    {
        PickTicketsViewModel _pickTicketsViewModel;

        public PickTickets()
        {
            InitializeComponent();
            _pickTicketsViewModel = new PickTicketsViewModel();
            this.DataContext = _pickTicketsViewModel;
            _pickTicketsViewModel.EventOpenPrintPickTicket += new PickTicketsViewModel.DlgtOpenPrintPickTicket(PickTicketsViewModel_EventOpenPrintPickTicket);
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Runs before base.OnClosing raises the Closing event, so it happens before any
            // Closing listener sees the event.
            _pickTicketsViewModel.BeforeClose();
            _pickTicketsViewModel.EventOpenPrintPickTicket -= new PickTicketsViewModel.DlgtOpenPrintPickTicket(PickTicketsViewModel_EventOpenPrintPickTicket);
            base.OnClosing(e);
        }

        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        private void PickTicketsViewModel_EventOpenPrintPickTicket()
        {
            // A new print view model is created for each print request, apart from any
            // PrintPickTickets window.
            Palladium.ViewModels.Warehouse.PrintPickTicketsViewModel printPickTicketsViewModel = new Palladium.ViewModels.Warehouse.PrintPickTicketsViewModel();
            // When no ticket is checked, the loop does nothing and BatchListPrint is still called
            // once.
            foreach (var item in this._pickTicketsViewModel.CheckedPickTicketsEntities)
            {
                printPickTicketsViewModel.AutoPrint(item.DocumentNumber);

            }
            printPickTicketsViewModel.BatchListPrint();

        }
    }
}
