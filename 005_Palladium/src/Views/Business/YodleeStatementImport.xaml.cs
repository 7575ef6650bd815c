/*
 * Statement import window that binds to the given view model and reacts to two of its events. A
 * refresh request reloads the data shown in both item grids, and a close request unsubscribes from
 * the close event and closes the window. Errors during a refresh are reported in an error dialog
 * instead of reaching the view model.
 */
namespace Palladium.Views.Business
{
    using Palladium.CustomControls;
    using Palladium.ViewModels.Business.BankManager;
    using System;
    /// <summary>
    /// Interaction logic for YodleeStatementImport.xaml
    /// </summary>
    public partial class YodleeStatementImport : ViewBase
    {
        private YodleeStatementImportViewModel _yodleeStatementImportViewModel;
        public YodleeStatementImport(YodleeStatementImportViewModel yodleeStatementImportViewModel)
        {
            this.InitializeComponent();
            _yodleeStatementImportViewModel = yodleeStatementImportViewModel;
            this.DataContext = _yodleeStatementImportViewModel;
            _yodleeStatementImportViewModel.eventCloseForm += new YodleeStatementImportViewModel.dlgtCloseForm(_yodleeStatementImportViewModel_eventCloseForm);
            _yodleeStatementImportViewModel.eventRefreshGrid += new YodleeStatementImportViewModel.dlgtRefreshGrid(_yodleeStatementImportViewModel_eventRefreshGrid);
        }

        /// <summary>
        /// Refreshes the unprocessed grid before the processed one, so a failure in the first skips
        /// the second.
        /// </summary>
        private void _yodleeStatementImportViewModel_eventRefreshGrid()
        {
            try
            {
                this.dgItems.RefreshData();
                this.dgItemsProcessed.RefreshData();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void _yodleeStatementImportViewModel_eventCloseForm()
        {
            _yodleeStatementImportViewModel.eventCloseForm -= new YodleeStatementImportViewModel.dlgtCloseForm(_yodleeStatementImportViewModel_eventCloseForm);
            this.Close();
        }
    }
}
