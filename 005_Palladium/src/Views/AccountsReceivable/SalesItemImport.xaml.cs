/*
 * Hosts the sales item import screen for SalesItemImportViewModel, which drives the window through
 * two events. One event closes the window. The other asks for the order item import dialog, and
 * when that dialog is confirmed the chosen file name and file path list are copied back into the
 * view model. Both handlers are attached in the constructor and detached in OnClosing, so any new
 * event needs the same pairing.
 */
using Palladium.ViewModels.AccountsReceivable;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for SalesItemImport.xaml
    /// </summary>
    public partial class SalesItemImport: ViewBase
    {
        SalesItemImportViewModel _salesItemImportViewModel;

        #region Constructors

        public SalesItemImport(SalesItemImportViewModel salesItemImportViewModel)
        {
            InitializeComponent();
            _salesItemImportViewModel = salesItemImportViewModel;

            _salesItemImportViewModel.EventCloseForm += SalesItemImportViewModel_EventCloseForm;
            _salesItemImportViewModel.EventOpenOrderItemImportForm += SalesItemImportViewModel_EventOpenOrderItemImportForm;
            DataContext = _salesItemImportViewModel;
        }

        /// <summary>
        /// The isOk argument is not used, so the window closes without setting DialogResult.
        /// </summary>
        private void SalesItemImportViewModel_EventCloseForm(bool isOk)
        {
            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _salesItemImportViewModel.EventCloseForm -= SalesItemImportViewModel_EventCloseForm;
            _salesItemImportViewModel.EventOpenOrderItemImportForm -= SalesItemImportViewModel_EventOpenOrderItemImportForm;
            base.OnClosing(e);
        }

        private void SalesItemImportViewModel_EventOpenOrderItemImportForm(bool isExcelOrderImport)
        {
            OrderItemImportViewModel orderItemImportViewModel = new OrderItemImportViewModel(isExcelOrderImport);
            if (isExcelOrderImport)
            {
                orderItemImportViewModel.IsExcelOrderImport = true;
            }
            else
            {
                orderItemImportViewModel.IsExcelOrderImport = false;
            }

            OrderItemImport orderItemImport = new OrderItemImport(orderItemImportViewModel);
            // ShowDialog returns a nullable bool, so only an explicit true copies the selection
            // back; false or null leave FileName and LstFilesPath unchanged.
            if (orderItemImport.ShowDialog() == true)
            {
                _salesItemImportViewModel.FileName = orderItemImportViewModel.FileName;
                _salesItemImportViewModel.LstFilesPath = orderItemImportViewModel.lstFilesPath;
            }
        }

        #endregion //Constructors
    }
}
