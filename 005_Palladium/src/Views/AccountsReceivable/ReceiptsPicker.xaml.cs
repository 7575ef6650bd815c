/*
 * Shows a receipt picker window over a ReceiptsViewModel passed in by the caller. The window
 * reacts to two requests from that view model: one opens a customer picker and feeds the chosen
 * name back, the other sets the dialog result and closes the window. Once the window has loaded,
 * keyboard focus is moved into the search box's editor through two queued dispatcher calls. Both
 * view-model handlers are detached when the window closes.
 */
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Automation;
using System.Windows.Controls;
using System.Windows.Threading;
using DevExpress.Data;
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Grid;
using Palladium.Common.Enums;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for ReceiptsPicker.xaml
    /// </summary>
    public partial class ReceiptsPicker : ViewBase
    {
        #region Private Fields

        /// <summary>
        /// Shared with the caller. It is both the DataContext and the source of the open and close
        /// requests.
        /// </summary>
        private ReceiptsViewModel _receiptsViewModel;

        #endregion

        #region Constructors

        public ReceiptsPicker(ReceiptsViewModel receiptsViewModel)
        {
            InitializeComponent();

            _receiptsViewModel = receiptsViewModel;
            DataContext = _receiptsViewModel;

            // The handlers stay attached until OnClosing removes them.
            _receiptsViewModel.EventOpenCustPickerForm += ReceiptsViewModel_EventOpenCustPickerForm;
            _receiptsViewModel.EventCloseReceiptPickerForm += _receiptsViewModel_EventCloseReceiptPickerForm;
           
            this.Loaded += ReceiptsPicker_Loaded; 
        }


        #endregion

        #region Private Methods

        private void ReceiptsPicker_Loaded(object sender, RoutedEventArgs e)
        {
            Dispatcher uiDispatcher = System.Windows.Application.Current.MainWindow.Dispatcher;
            // The outer callback runs at Send priority and queues the focus call at the default
            // Normal priority. Focus is therefore set only after the Loaded handler has returned
            // and the outer callback has run.
            uiDispatcher.BeginInvoke(new Action(() =>
            {
               uiDispatcher.BeginInvoke(new Action(SetFocusIntoNodeEditor));
            }), DispatcherPriority.Send);
        }

        private void SetFocusIntoNodeEditor()
        {
            // Assumes the search bar item has at least one link and that the first link is a
            // BarEditItemLink. Otherwise the index or the cast throws.
            var barEditItemLink = (BarEditItemLink)txtSearch.Links[0];
            barEditItemLink.Editor.Focus();
        }

        private bool ReceiptsViewModel_EventOpenCustPickerForm()
        {
            var customerPickerViewModel = new CustomerPickViewModel(true, "", false, "", "", false, false, false, false);
            var customerPicker = new CustomerPicker(customerPickerViewModel);
            customerPickerViewModel.IsInActiveVisible = true;

            // ShowDialog returns a nullable bool, so only true counts as a pick. False and null
            // both report no pick to the view model.
            if (customerPicker.ShowDialog() == true)
            {
                // The name is stored on the view model before the refresh is requested. True then
                // tells the view model that a customer was chosen.
                _receiptsViewModel.PickedCustomer = customerPickerViewModel.CustName;
                _receiptsViewModel.RefreshReceiptsPickerForm();
                return true;
            }
            else
                return false;
        }

        private void _receiptsViewModel_EventCloseReceiptPickerForm(bool isOk)
        {
            // Setting DialogResult requires the window to have been opened with ShowDialog,
            // because WPF throws otherwise. The result passed in becomes the caller's ShowDialog
            // return value.
            DialogResult = isOk;
            this.Close();
        }
        #endregion

        #region Protected Methods

        protected override void OnClosing(CancelEventArgs e)
        {
            // Detaching here stops the view model from reaching this window after it closes.
            _receiptsViewModel.EventOpenCustPickerForm -= this.ReceiptsViewModel_EventOpenCustPickerForm;
            _receiptsViewModel.EventCloseReceiptPickerForm -= this._receiptsViewModel_EventCloseReceiptPickerForm;

            base.OnClosing(e);
        }

        #endregion
    }
}
