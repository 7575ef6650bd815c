/*
 * Window for picking a sales document, driven by a view model supplied by the caller. The view
 * model raises events that this window answers: it opens customer, delivery and advanced search
 * dialogs and writes their picks back, reports the grid's focused cell, and closes with a result.
 * Once loaded, keyboard focus is moved into the search editor in the bar. Grid handlers build a
 * group summary and group text for the strOrdDocID field. On closing, the view model's BeforeClose
 * runs before the dialog-opening and close subscriptions are removed.
 */
using System.Windows;
using Palladium.Entities;
using Palladium.ViewModels;
using System.Windows.Threading;
using System;
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Editors;
using System.Windows.Controls;
using DevExpress.Xpf.Grid;
using DevExpress.Data;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for SalesDocPicker.xaml
    /// </summary>
    public partial class SalesDocPicker : ViewBase
    {
        private SalesDocPickerViewModel _salesDocPickerViewModel;
        /// <summary>
        /// Holds the most recently opened advanced search window; a new one replaces it each time
        /// that dialog is requested.
        /// </summary>
        public DocumentAdvanceSearchPicker _documentAdvanceSearchPicker;
        /// <summary>
        /// Running text for the strOrdDocID group summary: cleared at Start, extended at Calculate,
        /// read at Finalize.
        /// </summary>
        private string _documentNumber;

        public SalesDocPicker(SalesDocPickerViewModel salesDocPickerViewModel)
        {
            this.InitializeComponent();
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;

            _salesDocPickerViewModel = salesDocPickerViewModel;
            _salesDocPickerViewModel.EventOpenCustomerPickerForm += this.SalesDocPickerViewModel_eventOpenCustomerPickerForm;
            _salesDocPickerViewModel.EventOpenDeliveryPickerForm += this.SalesDocPickerViewModel_eventOpenDeliveryPickerForm;
            _salesDocPickerViewModel.EventCloseSalesDocPickerForm += this.SalesDocPickerViewModel_eventCloseSalesDocPickerForm;
            _salesDocPickerViewModel.EventGetIndexOfCell += SalesDocPickerViewModel_EventGetIndexOfCell;
            _salesDocPickerViewModel.EventOpenDocumentAdvanceSearchPickerForm += _salesDocPickerViewModel_EventOpenDocumentAdvanceSearchPickerForm;
            this.DataContext = _salesDocPickerViewModel;
            this.Loaded += this.DocumentPicker_Loaded;
        }

        /// <summary>
        /// Loaded Event for universal search popup window.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void DocumentPicker_Loaded(object sender, RoutedEventArgs e)
        {
            // The outer call runs at Send priority and queues the inner one at the default Normal
            // priority, so focusing waits behind work already queued at Normal or higher.
            Dispatcher dispatcher = Application.Current.MainWindow.Dispatcher;
            dispatcher.BeginInvoke(new Action(() =>
            {
                dispatcher.BeginInvoke(new Action(this.SetFocusIntoNodeEditor));
            }), DispatcherPriority.Send);
        }
        /// <summary>
        /// SetFocusIntoNodeEditor
        /// </summary>
        private void SetFocusIntoNodeEditor()
        {
            (txtSearch.Links[0] as BarEditItemLink).Editor.Focus();
        }

        /// <summary>
        /// Gets the Index of the cell on which first char is typed in Universal grid
        /// </summary>
        void SalesDocPickerViewModel_EventGetIndexOfCell()
        {
            // FocusedRowHandle is copied first; if the grid has no focused column, FocusedColumn
            // is null, the empty catch swallows the error, and the column index and field name
            // keep their previous values.
            try
            {
                _salesDocPickerViewModel.SelectedRowIndex = SalesDocData.FocusedRowHandle;
                _salesDocPickerViewModel.SelectedColumnIndex = SalesDocData.FocusedColumn.VisibleIndex;
                _salesDocPickerViewModel.FieldName = SalesDocData.FocusedColumn.FieldName;
            }
            catch
            { }
        }

        /// <summary>
        /// Builds the group summary of "strOrdDocID" by concatenating the order numbers of the rows
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void GridControl_CustomSummary(object sender, CustomSummaryEventArgs e)
        {
            // Only group summaries are built here; total summaries pass through untouched.
            if (e.IsGroupSummary)
            {
                if (e.SummaryProcess == CustomSummaryProcess.Start)
                {
                    // Resetting at Start keeps one group's values from carrying into the next
                    // group's summary.
                    _documentNumber = string.Empty;
                }
                if (e.SummaryProcess == CustomSummaryProcess.Calculate)
                {
                    if ((e.Item as GridSummaryItem).FieldName == "strOrdDocID")
                    {
                        // Values are joined with no separator: rows holding A1 and B2 in one group
                        // give A1B2.
                        _documentNumber = (_documentNumber + e.FieldValue);
                    }

                }
                if (e.SummaryProcess == CustomSummaryProcess.Finalize)
                {
                    if ((e.Item as GridSummaryItem).FieldName == "strOrdDocID")
                    {
                        // Summary items on other fields are given no total here.
                        e.TotalValue = _documentNumber;
                    }
                }
            }
        }

        /// <summary>
        /// Set Custom Display Text for the group of column "strOrdDocID" in the grid Control
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void GridControl_CustomGroupDisplayText(object sender, CustomGroupDisplayTextEventArgs e)
        {
            if (e.Column.FieldName == "strOrdDocID")
            {
                // The group header then shows just the group value's text in place of the grid's
                // default group text.
                e.DisplayText = e.Value.ToString();
            }
        }

        private bool SalesDocPickerViewModel_eventOpenCustomerPickerForm()
        {
            CustomerPickViewModel customerPickerViewModel = new CustomerPickViewModel(true, string.Empty, false, string.Empty, string.Empty, false, false, false, false);
            var window = new CustomerPicker(customerPickerViewModel);
            Nullable<bool> dialogResult = window.ShowDialog();
            // ShowDialog returns a nullable bool, so only an explicit true counts as a pick; false
            // or null returns false and leaves the view model's picks as they were.
            if (dialogResult == true)
            {
                _salesDocPickerViewModel.PickedCustomer = customerPickerViewModel.CustName;
                // Picking a customer clears the delivery route, and the delivery handler below
                // does the reverse, so at most one of the two is set by these pickers.
                _salesDocPickerViewModel.PickedDeliveryRoute = "";
                return true;
            }

            return false;
        }

        private bool SalesDocPickerViewModel_eventOpenDeliveryPickerForm()
        {
            WHDeliveryPickerViewModel deliveryPickerViewModel = new WHDeliveryPickerViewModel();
            // The delivery picker is limited to the RET delivery type before it is shown.
            deliveryPickerViewModel.DeliveryType = Common.Enums.PL_DeliveryType.RET;
            var window = new WHDeliveryPicker(deliveryPickerViewModel);
            Nullable<bool> dialogResult = window.ShowDialog();
            if (dialogResult == true)
            {
                _salesDocPickerViewModel.PickedCustomer = "";
                // DeliveryCodePicked is read only after WHDeliveryPicker closed with a true
                // result, which that window sets only on its pick event.
                _salesDocPickerViewModel.PickedDeliveryRoute = deliveryPickerViewModel.DeliveryCodePicked;
                return true;
            }

            return false;
        }

        private void SalesDocPickerViewModel_eventCloseSalesDocPickerForm( bool isOk )
        {
            // The flag passed by the view model becomes the value the caller's ShowDialog returns.
            this.DialogResult = isOk;
            this.Close();
        }

        void _salesDocPickerViewModel_EventOpenDocumentAdvanceSearchPickerForm()
        {
            _documentAdvanceSearchPicker = new DocumentAdvanceSearchPicker(_salesDocPickerViewModel.DocumentAdvanceSearchPickerViewModelObj);
            Nullable<bool> dialogResult = _documentAdvanceSearchPicker.ShowDialog();
            if (dialogResult == true)
            {
                // Only a non-empty NumberField from the advanced search is copied into the view
                // model's SearchText.
                if (!string.IsNullOrEmpty(_salesDocPickerViewModel.DocumentAdvanceSearchPickerViewModelObj.NumberField))
                {
                    _salesDocPickerViewModel.IsExactMatch = true;
                    _salesDocPickerViewModel.SearchText = _salesDocPickerViewModel.DocumentAdvanceSearchPickerViewModelObj.NumberField;
                }
                if (!string.IsNullOrEmpty(_salesDocPickerViewModel.DocumentAdvanceSearchPickerViewModelObj.NumberField))
                {
                    _salesDocPickerViewModel.IsExactMatch = false;
                }
            }
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // BeforeClose runs while the view model is still wired to this window.
            _salesDocPickerViewModel.BeforeClose();
            _salesDocPickerViewModel.EventOpenCustomerPickerForm -= this.SalesDocPickerViewModel_eventOpenCustomerPickerForm;
            _salesDocPickerViewModel.EventOpenDeliveryPickerForm -= this.SalesDocPickerViewModel_eventOpenDeliveryPickerForm;
            _salesDocPickerViewModel.EventCloseSalesDocPickerForm -= this.SalesDocPickerViewModel_eventCloseSalesDocPickerForm;
            _salesDocPickerViewModel.EventOpenDocumentAdvanceSearchPickerForm -= _salesDocPickerViewModel_EventOpenDocumentAdvanceSearchPickerForm;
            base.OnClosing(e);
        }
    }
}
