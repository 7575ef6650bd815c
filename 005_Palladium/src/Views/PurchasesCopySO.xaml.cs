/*
 * Shows a grouped search grid of sales documents for copying, and acts on requests raised by its
 * view model. Those requests close the window with a result, expand or collapse the grid groups,
 * open a customer or vendor picker to fill the search name, or open the selected document in a
 * sales window. The view model must be passed to the second constructor, which attaches these
 * handlers and makes it the data context; the parameterless constructor leaves it unset. Group
 * footers are computed by hand from three running totals shared by the summary events.
 */
using DevExpress.Data;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.Views.AccountsReceivable;
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for PurchasesCopySO.xaml
    /// </summary>
    /// 
    public partial class PurchasesCopySO : ViewBase
    {
        #region Declarations
        /// <summary>
        /// Set only by the view-model constructor; the view-model event handlers and OnClosing read
        /// it.
        /// </summary>
        private PurchasesCopySOViewModel _purchasesCopySOViewModel;
        /// <summary>
        /// Running group totals for the Qty, LineTaxAmt and LineTotInc summary items: cleared when
        /// a group summary pass starts and handed back when it finishes.
        /// </summary>
        decimal _qty;
        decimal _total;
        decimal _tax;
        #endregion

        #region Constructor
        public PurchasesCopySO()
        {
            InitializeComponent();
            // Caps the window at the height of a maximized window on the primary screen.
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
        }
        public PurchasesCopySO(PurchasesCopySOViewModel purchasesCopySOViewModel)
        {
            InitializeComponent();
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            _purchasesCopySOViewModel = purchasesCopySOViewModel;
            _purchasesCopySOViewModel.eventCloseForm += new PurchasesCopySOViewModel.dlgtCloseForm(_purchasesCopySOViewModel_eventCloseForm);
            _purchasesCopySOViewModel.eventExpandAll += new PurchasesCopySOViewModel.dlgtExpandAll(_purchasesCopySOViewModel_eventExpandAll);
            _purchasesCopySOViewModel.EventOpenCustomerPickerForm += new PurchasesCopySOViewModel.DlgtOpenCustomerPickerForm(_purchasesCopySOViewModel_EventOpenCustomerPickerForm);
            _purchasesCopySOViewModel.EventOpenVendorPickerForm += new PurchasesCopySOViewModel.DlgtOpenVendorPickerForm(_purchasesCopySOViewModel_EventOpenVendorPickerForm);
            _purchasesCopySOViewModel.EventOpenSalesQuotesForm += new PurchasesCopySOViewModel.DlgtOpenSalesQuotesForm(_purchasesCopySOViewModel_EventOpenSalesQuotesForm);
            DataContext = _purchasesCopySOViewModel;
        }

        /// <summary>
        /// Opens the selected document in a modal Sales window, choosing the sales type from the
        /// current view type: InvoiceAdj opens as InvAdj, SalesOrder as InvOrdPending, and
        /// SalesInvoice as InvForced, the last loaded through LoadInv instead of LoadDocument.
        /// Nothing opens for any other view type, or when no document or document ID is selected.
        /// </summary>
        private async void _purchasesCopySOViewModel_EventOpenSalesQuotesForm()
        {
            if (_purchasesCopySOViewModel.SelectedSalesDoc != null && _purchasesCopySOViewModel.SelectedSalesDoc.InvOrdDocID != null)
            {
                if (_purchasesCopySOViewModel._viewType == Common.Enums.TranType.InvoiceAdj)
                {
                    SalesViewModel salesViewModel =
                      new SalesViewModel(Common.Enums.ARSalesType.InvAdj, false);
                    // Load is awaited before the document is loaded, so the document is applied
                    // after the view model's own loading completes, and only then is the Sales
                    // window shown.
                    await salesViewModel.Load();
                    salesViewModel.LoadDocument(_purchasesCopySOViewModel.SelectedSalesDoc.InvOrdDocID);
                    Sales sales = new Sales(salesViewModel);
                    sales.ShowDialog();
                }
                else if (_purchasesCopySOViewModel._viewType == Common.Enums.TranType.SalesOrder)
                {
                    SalesViewModel salesViewModel =
                      new SalesViewModel(Common.Enums.ARSalesType.InvOrdPending, false);
                    await salesViewModel.Load();
                    salesViewModel.LoadDocument(_purchasesCopySOViewModel.SelectedSalesDoc.InvOrdDocID);
                    Sales sales = new Sales(salesViewModel);
                    sales.ShowDialog();
                }
                else if (_purchasesCopySOViewModel._viewType == Common.Enums.TranType.SalesInvoice)
                {
                    SalesViewModel salesViewModel =
                      new SalesViewModel(Common.Enums.ARSalesType.InvForced, false);
                    await salesViewModel.Load();
                    salesViewModel.LoadInv(_purchasesCopySOViewModel.SelectedSalesDoc.InvOrdDocID);
                    Sales sales = new Sales(salesViewModel);
                    sales.ShowDialog();
                }
            }
        }

        /// <summary>
        /// true expands every group in DocSoGrid and false collapses every group.
        /// </summary>
        private void _purchasesCopySOViewModel_eventExpandAll(bool isExpandAll)
        {
            if (isExpandAll)
            {
                DocSoGrid.ExpandAllGroups();
            }
            else
            {
                DocSoGrid.CollapseAllGroups();
            }
        }

        /// <summary>
        /// Shows the customer picker modally. On OK it copies the picked customer name into
        /// SearchName and returns true; otherwise it leaves SearchName unchanged and returns false,
        /// telling the view model whether a pick happened.
        /// </summary>
        private bool _purchasesCopySOViewModel_EventOpenCustomerPickerForm()
        {
            CustomerPickViewModel customerPickViewModel = new CustomerPickViewModel(true, "", false, "", "", false, false, false, false);
            CustomerPicker customerPicker = new CustomerPicker(customerPickViewModel);
            if (customerPicker.ShowDialog() == true)
            {
                _purchasesCopySOViewModel.SearchName = customerPickViewModel.CustName;
                return true;
            }
            return false;
        }
        private bool _purchasesCopySOViewModel_EventOpenVendorPickerForm()
        {
            VendorPickViewModel vendorPickViewModel = new VendorPickViewModel(false);
            VendorPicker vendorPicker = new VendorPicker(vendorPickViewModel);
            if (vendorPicker.ShowDialog() == true)
            {
                // The picked vendor number, not a name, becomes the search text.
                _purchasesCopySOViewModel.SearchName = vendorPickViewModel.VendNumberPicked;
                return true;
            }
            return false;
        }
        private void _purchasesCopySOViewModel_eventCloseForm(bool isOk)
        {
            // The result from the view model becomes the value the opener's ShowDialog call
            // returns.
            this.DialogResult = isOk;
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Detaches the close and expand handlers as the window closes, so the view model stops
            // reaching this window through them.
            _purchasesCopySOViewModel.eventCloseForm -= new PurchasesCopySOViewModel.dlgtCloseForm(_purchasesCopySOViewModel_eventCloseForm);
            _purchasesCopySOViewModel.eventExpandAll -= new PurchasesCopySOViewModel.dlgtExpandAll(_purchasesCopySOViewModel_eventExpandAll);
            base.OnClosing(e);
        }
        #endregion

        #region Functions
        /// <summary>
        /// Computes group-footer totals by hand. At Start all three totals are cleared, each
        /// Calculate adds the row's value to the total named by the summary item's FieldName, and
        /// Finalize hands that total back. For a group with Qty rows 2 and 3, the Qty total goes 0,
        /// 2, 5 and the footer shows 5. Total summaries are not handled here.
        /// </summary>
        private void GridControl_CustomSummary(object sender, CustomSummaryEventArgs e)
        {
            if (e.IsGroupSummary)
            {
                if (e.SummaryProcess == CustomSummaryProcess.Start)
                {
                    _qty = 0;
                    _total = 0;
                    _tax = 0;
                }
                if (e.SummaryProcess == CustomSummaryProcess.Calculate)
                {

                    if (((DevExpress.Xpf.Grid.GridSummaryItem)e.Item).FieldName == "Qty")
                    {
                        _qty += (e.Row as PurchasesCopySOSearchGetEntity).Qty;
                    }
                    if (((DevExpress.Xpf.Grid.GridSummaryItem)e.Item).FieldName == "LineTaxAmt")
                    {
                        _tax += (e.Row as PurchasesCopySOSearchGetEntity).LineTaxAmt;
                    }
                    if (((DevExpress.Xpf.Grid.GridSummaryItem)e.Item).FieldName == "LineTotInc")
                    {
                        _total += (e.Row as PurchasesCopySOSearchGetEntity).LineTotInc;
                    }
                }
                if (e.SummaryProcess == CustomSummaryProcess.Finalize)
                {
                    
                    if (((DevExpress.Xpf.Grid.GridSummaryItem)e.Item).FieldName == "Qty")
                    {
                        e.TotalValue = _qty;
                    }
                    if (((DevExpress.Xpf.Grid.GridSummaryItem)e.Item).FieldName == "LineTaxAmt")
                    {
                        e.TotalValue = _tax;
                    }
                    if (((DevExpress.Xpf.Grid.GridSummaryItem)e.Item).FieldName == "LineTotInc")
                    {
                        e.TotalValue = _total;
                    }
                }
            }
        }

        /// <summary>
        /// Group rows keyed by InvOrdDocID read as the word Total followed by the ID, so a group
        /// with value 1042 shows Total 1042; other grouped columns keep their default text.
        /// </summary>
        private void GridControl_CustomGroupDisplayText(object sender, DevExpress.Xpf.Grid.CustomGroupDisplayTextEventArgs e)
        {
            if (e.Column.FieldName == "InvOrdDocID")
            {
                e.DisplayText = "Total "+e.Value;
            }
        }
        #endregion
    }
}
