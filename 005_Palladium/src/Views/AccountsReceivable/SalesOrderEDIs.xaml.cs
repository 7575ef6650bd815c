/*
 * List screen that creates a single SalesOrderEDIViewModel for its lifetime. When that view model
 * asks for the edit form, the screen shows a SalesOrderEDI dialog modally over itself. The same
 * view model instance goes to the dialog along with the add-or-edit flag.
 */
using DevExpress.Xpf.Grid;
using Palladium.ViewModels.AccountsReceivable;
using System;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for SalesOrderEDIs.xaml
    /// </summary>
    public partial class SalesOrderEDIs : ViewBase
    {
        private SalesOrderEDIViewModel _salesOrderEDIViewModel;
        public SalesOrderEDIs()
        {
            InitializeComponent();
            _salesOrderEDIViewModel = new SalesOrderEDIViewModel();
            DataContext = _salesOrderEDIViewModel;

            _salesOrderEDIViewModel.eventOpenSalesOrderEDIForm += SalesOrderEDIViewModel_eventOpenAddForm;
        }

        private void SalesOrderEDIViewModel_eventOpenAddForm(Boolean isEdit)
        {
            // Sharing the instance lets data the dialog loads or changes show up directly in this
            // screen's bindings.
            var dialog = new SalesOrderEDI(_salesOrderEDIViewModel, isEdit);
            dialog.Owner = this;
            var dialogResult = dialog.ShowDialog();
        }
    }
}
