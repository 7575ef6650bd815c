/*
 * Runs one sales cycle, identified by its cycle name and reference, through a
 * SalesCycleRunViewModel that the window creates for itself. The view model raises three requests:
 * prompt for invoice notes, open a sales form, and close the run. Each is answered by one handler
 * below.
 */
using System;
using System.ComponentModel;
using Palladium.ViewModels.AccountsReceivable;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for SalesCycleRun.xaml
    /// </summary>
    public partial class SalesCycleRun : ViewBase
    {
        #region Fields

        SalesCycleRunViewModel _salesCycleRunViewModel;

        #endregion

        #region Constructors
        public SalesCycleRun(string CycleName, string Reference)
        {
            InitializeComponent();
            _salesCycleRunViewModel = new SalesCycleRunViewModel(CycleName, Reference);
            DataContext = _salesCycleRunViewModel;

            _salesCycleRunViewModel.eventInvoiceNotes += SalesCycleRunViewModel_EventInvoiceNotes;
            _salesCycleRunViewModel.eventCloseSalesCycleRun += SalesCycleRunViewModel_eventCloseSalesCycleRun;
            _salesCycleRunViewModel.EventOpenSalesForm += SalesCycleRunViewModel_EventOpenSalesForm;
        }
        #endregion

        #region Private Methods
        /// <summary>
        /// The prompt is pre-filled with any existing notes. OK returns the entered text, while
        /// cancel returns an empty string, which the view model cannot tell apart from a blank
        /// entry.
        /// </summary>
        private string SalesCycleRunViewModel_EventInvoiceNotes(string title, string prompt)
        {
            var dlg = new CustomInputBox(prompt, title);
            if (!String.IsNullOrEmpty(_salesCycleRunViewModel.InvNotes))
            {
                dlg.txtInput.EditValue = _salesCycleRunViewModel.InvNotes;            
            }
            
            if (dlg.ShowDialog() == true)
            {
                return dlg.ReturnValue;
            }
            return string.Empty;
        }

        private void SalesCycleRunViewModel_EventOpenSalesForm(SalesViewModel salesViewModel)
        {
            var salesForm = new Sales(salesViewModel);
            // Show is modeless, so the sales form stays open on its own and the run window goes on
            // without waiting for it.
            salesForm.Show();
        }

        private void SalesCycleRunViewModel_eventCloseSalesCycleRun()
        {
            // The notes and sales-form handlers are detached before the window closes.
            _salesCycleRunViewModel.eventInvoiceNotes -= SalesCycleRunViewModel_EventInvoiceNotes;
            _salesCycleRunViewModel.EventOpenSalesForm -= SalesCycleRunViewModel_EventOpenSalesForm;
            this.Close();
        }

        #endregion

        #region Protected Methods
        protected override void OnClosing(CancelEventArgs e)
        {
            _salesCycleRunViewModel.eventInvoiceNotes += SalesCycleRunViewModel_EventInvoiceNotes;
            _salesCycleRunViewModel.eventCloseSalesCycleRun += SalesCycleRunViewModel_eventCloseSalesCycleRun;
            _salesCycleRunViewModel.EventOpenSalesForm += SalesCycleRunViewModel_EventOpenSalesForm;
            base.OnClosing(e);
        }
        #endregion
    }
}
