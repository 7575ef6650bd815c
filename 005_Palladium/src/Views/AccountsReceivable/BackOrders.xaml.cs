/*
 * Shows a back-orders window bound to a view model passed in by the caller. The view model closes
 * the window through its close event and sets the dialog result it reports.
 */
using Palladium.ViewModels.AccountsReceivable;
using System.ComponentModel;
using System.Windows;

namespace Palladium.Views.AccountsReceivable
{
    public partial class BackOrders : ViewBase
    {
        private BackOrdersViewModel _backOrdersViewModel;
        public BackOrders(BackOrdersViewModel backOrdersViewModel)
        {
            InitializeComponent();
            // Caps the window height at the maximized primary screen height.
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            this._backOrdersViewModel = backOrdersViewModel;
            this._backOrdersViewModel.EventCloseForm += new BackOrdersViewModel.DlgtCloseForm(BackOrdersViewModel_EventCloseForm);
            this.DataContext = this._backOrdersViewModel;
        }

        private void BackOrdersViewModel_EventCloseForm(bool isOk)
        {            
            this.DialogResult = isOk;
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // A new delegate for the same target and method compares equal, so this removes the
            // constructor's subscription and the caller's view model stops referencing the closed
            // window.
            this._backOrdersViewModel.EventCloseForm -= new BackOrdersViewModel.DlgtCloseForm(BackOrdersViewModel_EventCloseForm);
            base.OnClosing(e);
        }
    }
}
