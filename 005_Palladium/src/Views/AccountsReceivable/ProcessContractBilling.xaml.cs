/*
 * Hosts the contract billing screen for a ProcessContractBillingViewModel passed in by the caller.
 * The view model first raises EventSalesFormInitialize, which builds a Sales window, and then
 * EventOpenSalesForm, which shows that window once for each selected row and asks the view model
 * to process the next invoice between passes. The initialize event must come first, because the
 * open handler uses the stored window. The window also vetoes row checks when the view model says
 * so, and on wheel scrolling it marks the event handled and clears the focused row.
 */
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Grid;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Resources;
using Palladium.CustomControls;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Input;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for ProcessContractBilling.xaml
    /// </summary>
    public partial class ProcessContractBilling : ViewBase
    {
        private ProcessContractBillingViewModel _processContractBillingViewModel;
        /// <summary>
        /// Static, so its value is shared by every instance of this window.
        /// </summary>
        public static int i = 0;
        public ProcessContractBilling(ProcessContractBillingViewModel processContractBillingViewModel)
        {
            InitializeComponent();
            _processContractBillingViewModel = processContractBillingViewModel;
            this.DataContext = _processContractBillingViewModel;

            _processContractBillingViewModel.EventOpenSalesForm += ProcessContractBillingViewModel_EventOpenSalesForm;
            _processContractBillingViewModel.EventCloseProcessContractForm += ProcessContractBillingViewModel_EventCloseProcessContractForm;
            _processContractBillingViewModel.EventSalesFormInitialize += ProcessContractBillingViewModel_EventSalesFormInitialize;





        }
        /// <summary>
        /// Set by the initialize event; the open handler shows whichever window is stored here at
        /// each pass.
        /// </summary>
        Sales sales;
        private void ProcessContractBillingViewModel_EventSalesFormInitialize(ViewModels.AccountsReceivable.SalesViewModel salesViewModel)
        {
            sales = new Sales(salesViewModel);



        }

        private void ProcessContractBillingViewModel_EventOpenSalesForm(ViewModels.AccountsReceivable.SalesViewModel salesViewModel)
        {

            // Each pass shows sales and advances loopcount, and ProcessInvoice runs only while
            // rows remain. With loopcount 0 and 3 rows selected, the window is shown three times
            // and ProcessInvoice is called twice.
            while (_processContractBillingViewModel.loopcount < _processContractBillingViewModel.RowSelectedcount)
            {

                sales.Show();
                _processContractBillingViewModel.loopcount++;

                if (_processContractBillingViewModel.loopcount < _processContractBillingViewModel.RowSelectedcount)
                {

                    _processContractBillingViewModel.ProcessInvoice();

                }


            }

            // After the loop, loopcount is at least RowSelectedcount, so the window closes unless
            // loopcount started above the selected count.
            if (_processContractBillingViewModel.loopcount <= _processContractBillingViewModel.RowSelectedcount)
            {
                this.Close();
            }


        }

        private void CheckEdit_Checked(object sender, RoutedEventArgs e)
        {
            // A negative handle means no data row is focused. Checks made during check-all are
            // skipped so per-row logic does not run for bulk changes.
            if (ProcessContractView.FocusedRowHandle < 0 || _processContractBillingViewModel.IsFromCheckAll) return;

            _processContractBillingViewModel.ItemChecked();

            // The view model raises IsCheckedCheckBox to reject the check. The checkbox, the flag
            // and the row's selection are then all reset, so the veto is used only once.
            if (_processContractBillingViewModel.IsCheckedCheckBox == true)
            {


                var _enCheck = (DevExpress.Xpf.Editors.CheckEdit)sender;
                _enCheck.IsChecked = false;
                _processContractBillingViewModel.IsCheckedCheckBox = false;
                _processContractBillingViewModel.SelectedProcessContractBilling.IsRowSelected = false;


            }
        }


        private void ProcessContractBillingViewModel_EventCloseProcessContractForm()
        {
            this.Close();
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            // Detached before base.OnClosing so the view model stops calling into this closed
            // window.
            _processContractBillingViewModel.EventOpenSalesForm -= ProcessContractBillingViewModel_EventOpenSalesForm;
            _processContractBillingViewModel.EventCloseProcessContractForm -= ProcessContractBillingViewModel_EventCloseProcessContractForm;
            base.OnClosing(e);
        }

        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        private void BarButtonItem_ItemClick(object sender, ItemClickEventArgs e)
        {

        }

        private void TableView_MouseWheel(object sender, System.Windows.Input.MouseWheelEventArgs e)

        {
            try
            {

                // Marking the wheel event handled stops it from bubbling further up to parent
                // elements.
                e.Handled = true;

            }

            catch (Exception ex)
            {

            }

        }

        private void TableView_PreviewMouseWheel(object sender, System.Windows.Input.MouseWheelEventArgs e)

        {
            try
            {

                // The preview event fires before MouseWheel, so the focused row is cleared as soon
                // as the user scrolls.
                ProcessContractView.FocusedRow = null;

            }

            catch (Exception ex)
            {

            }

        }

        private void ProcessContractView_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
        }

        private void ChkData_Unchecked(object sender, RoutedEventArgs e)
        {
        }
    }
}
