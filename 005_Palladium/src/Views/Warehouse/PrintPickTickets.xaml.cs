/*
 * Window for printing pick tickets. It creates PrintPickTicketsViewModel and sets it as the data
 * context. The code-behind only calls the view model's BeforeClose as the window starts closing
 * and sends the user to the home screen from the toolbar button.
 */
using DevExpress.DataAccess.ConnectionParameters;
using DevExpress.XtraPrinting;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.Warehouse;
using System.Windows;
using System.Windows.Controls;
using Palladium.Common.Helpers;
using DevExpress.Xpf.Bars;
using System.ComponentModel;

namespace Palladium.Views.Warehouse
{
    /// <summary>
    /// Interaction logic for PrintPickTickets.xaml
    /// </summary>
    public partial class PrintPickTickets : ViewBase
    {
        PrintPickTicketsViewModel _printPickTicketsViewModel;

        public PrintPickTickets()
        {
            InitializeComponent();
            _printPickTicketsViewModel = new PrintPickTicketsViewModel();
            this.DataContext = _printPickTicketsViewModel;
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Called before base.OnClosing, so the view model acts before the Closing event
            // reaches other listeners.
            _printPickTicketsViewModel.BeforeClose();
            base.OnClosing(e);
        }

        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
    }
}
