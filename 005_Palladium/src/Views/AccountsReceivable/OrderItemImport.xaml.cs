/*
 * Shows the order item import list in a window driven by an OrderItemImportViewModel. The view
 * model closes the window by raising EventCloseForm with an OK flag, which becomes the
 * DialogResult, and a double-click on a list row asks the view model to close with OK. The handler
 * is removed when the window closes.
 */
using DevExpress.Xpf.Bars;
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using Palladium.ViewModels.AccountsReceivable;
using static Palladium.ViewModels.AccountsReceivable.OrderItemImportViewModel;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for OrderItemImport.xaml
    /// </summary>
    public partial class OrderItemImport : ViewBase
    {
        OrderItemImportViewModel _orderItemImportViewModel;
        public OrderItemImport(OrderItemImportViewModel orderItemImportViewModel)
        {
            InitializeComponent();
            _orderItemImportViewModel = orderItemImportViewModel;
            _orderItemImportViewModel.EventCloseForm += _orderItemImportViewModel_EventCloseForm;
            DataContext = _orderItemImportViewModel;
        }

        /// <summary>
        /// DialogResult is set first so that whoever opened this window with ShowDialog receives
        /// isOk.
        /// </summary>
        private void _orderItemImportViewModel_EventCloseForm(bool isOk)
        {
            DialogResult = isOk;
            this.Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _orderItemImportViewModel.EventCloseForm -= _orderItemImportViewModel_EventCloseForm;
            base.OnClosing(e);
        }

        private void itemList_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            DependencyObject obj = (DependencyObject)e.OriginalSource;    // Get the handle and match the view

            while (!(obj is Control))    // Traverse to the outmost control borders or user control
                obj = VisualTreeHelper.GetParent(obj);
            // The match is on the exact type name, so clicks that stop at a header, scroll viewer
            // or other control, or at a subclass of ListViewItem, are ignored.
            if (obj.GetType().Name.ToString().Equals("ListViewItem"))
            {
                _orderItemImportViewModel.CloseFormClick(true);
            }
        }
    }
}
