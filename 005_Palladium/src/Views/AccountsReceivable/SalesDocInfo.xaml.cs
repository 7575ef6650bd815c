/*
 * Shows a customer's sales document information in DevExpress grids and acts on requests raised by
 * its view model. It can open a sales, sales-order, freehand-quote or workshop window for a chosen
 * document number, expand or collapse grid groups, and export the totals grid to PDF. Each open
 * request builds a fresh view model and window and shows it modally. The grid handlers compute
 * per-group sums for price, tax and total, plus outstanding amounts in one grid. The sums are kept
 * in accumulator fields shared by both summary handlers, and group rows are labelled by document
 * number.
 */
using DevExpress.Data;
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.Printing;
using Palladium.Common.Enums;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows;

namespace Palladium.Views.AccountsReceivable
{
    public partial class SalesDocInfo : ViewBase
    {
        private SalesDocInfoViewModel _salesDocInfoViewModel;
        /// <summary>
        /// Running sums shared by both custom summary handlers. Each group summary starts by
        /// zeroing them, so their values only have meaning between a Start step and its matching
        /// Finalize.
        /// </summary>
        private decimal _price;
        private decimal _total;
        private decimal _tax;
        private decimal _outstanding;
        /// <summary>
        /// The view model is supplied by the caller and set as DataContext, and six of its events
        /// are wired to handlers in this window.
        /// </summary>
        public SalesDocInfo(string customerName, SalesDocInfoViewModel salesDocInfoViewModel)
        {
            InitializeComponent();
            this.DataContext = salesDocInfoViewModel;
            this._salesDocInfoViewModel = salesDocInfoViewModel;
            this._salesDocInfoViewModel.EventOpenSales += new SalesDocInfoViewModel.DlgtOpenSales(SalesDocInfoViewModel_EventOpenSales);
            this._salesDocInfoViewModel.EventOpenSalesOrder += new SalesDocInfoViewModel.DlgtOpenSalesOrder(SalesDocInfoViewModel_EventOpenSalesOrder);
            this._salesDocInfoViewModel.EventOpenSalesQuotes += new SalesDocInfoViewModel.DlgtOpenSalesQuotes(SalesDocInfoViewModel_EventOpenSalesQuotes);
            this._salesDocInfoViewModel.eventExpandAll += new SalesDocInfoViewModel.dlgtExpandAll(_salesDocInfoViewModel_eventExpandAll);
            this._salesDocInfoViewModel.EventOpenWorkshopForms += new SalesDocInfoViewModel.DlgtOpenWorkshopForms(SalesDocInfoViewModel_EventOpenWorkshopForms);
            this._salesDocInfoViewModel.EventEmailPDFSelectedTabInformation += _salesDocInfoViewModel_EventEmailPDFSelectedTabInformation;
        }
        private void _salesDocInfoViewModel_EventEmailPDFSelectedTabInformation()
        {
            // Wraps the GridTotal table view in a printable link inside a composite link, so the
            // grid is exported as a printed landscape document.
            List<TemplatedLink> links = new List<TemplatedLink>() { new PrintableControlLink((TableView)this.GridTotal.View) { } };
            CompositeLink link = new CompositeLink((IEnumerable<TemplatedLink>)links);
            link.Landscape = true;
            // The output goes to a fixed file name in the current user's Internet cache folder, so
            // every export targets the same path.
            link.ExportToPdf(System.Environment.GetFolderPath(System.Environment.SpecialFolder.InternetCache) + "\\AccountInformation" + ".pdf");
        }
        private void _salesDocInfoViewModel_eventExpandAll(bool isExpandAll)
        {
            // Acts on the orders grid when it is visible and otherwise on the quotes grid, so each
            // request changes only one grid's groups.
            if (this.OrdersGrid.Visibility == Visibility.Visible)
            {
                if (isExpandAll)
                    this.OrdersGrid.ExpandAllGroups();
                else
                    this.OrdersGrid.CollapseAllGroups();
            }
            else
            {
                if (isExpandAll)
                    this.QuotesGrid.ExpandAllGroups();
                else
                    this.QuotesGrid.CollapseAllGroups();
            }
        }
        private void SalesDocInfoViewModel_EventOpenSales(ARSalesType salesType, string documentNumber)
        {
            // Runs LoadTheForm before the window is created, then loads the document by number
            // with LoadInv after the window exists and before it is shown.
            SalesViewModel salesViewModel = new SalesViewModel(salesType, false, false, false, "", false);
            salesViewModel.LoadTheForm();
            Sales sales = new Sales(salesViewModel);
            salesViewModel.LoadInv(documentNumber);
            sales.ShowDialog();
        }
        private void SalesDocInfoViewModel_EventOpenWorkshopForms(WSTransactionType transactionType, string documentNumber)
        {
            CreateQuotationViewModel createQuotationViewModel = new CreateQuotationViewModel(transactionType, false);
            Workshop.CreateQuotation createQuotation = new Workshop.CreateQuotation(createQuotationViewModel);
            createQuotationViewModel.DocNumberForNavigate = documentNumber;
            // The document number is already stored on the view model before any load call.
            // Transaction types other than these three skip loading but still show the window.
            switch (transactionType)
            {
                case WSTransactionType.Quotation:
                    createQuotationViewModel.LoadQuotation(true);
                    break;
                case WSTransactionType.ProcessJob:
                    createQuotationViewModel.LoadProcessJob();
                    break;
                case WSTransactionType.InvoiceJob:
                    createQuotationViewModel.LoadInvoiceJob(true);
                    break;
            }
            createQuotation.ShowDialog();
        }
        private void SalesDocInfoViewModel_EventOpenSalesOrder(ARSalesType salesOrder, string documentNumber)
        {
            // Same sequence as the sales handler, except the document is loaded through
            // LoadDocument instead of LoadInv.
            SalesViewModel salesViewModel = new SalesViewModel(salesOrder, false, false, false, "", false);
            salesViewModel.LoadTheForm();
            Sales sales = new Sales(salesViewModel);
            salesViewModel.LoadDocument(documentNumber);
            sales.ShowDialog();
        }
        private void SalesDocInfoViewModel_EventOpenSalesQuotes(string documentNumber)
        {
            // The freehand quotes view model takes no arguments, and its document is loaded after
            // the window is built and before it is shown modally.
            FreehandQuotesViewModel freehandQuotesVm = new FreehandQuotesViewModel();
            FreehandQuotes freehandQuotes = new FreehandQuotes(freehandQuotesVm);
            freehandQuotesVm.LoadDocument(documentNumber);
            freehandQuotes.ShowDialog();
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            // Removes the sales, sales-order and workshop handlers; a delegate built from the same
            // target and method compares equal, so the constructor's subscriptions are matched.
            this._salesDocInfoViewModel.EventOpenSales -= new SalesDocInfoViewModel.DlgtOpenSales(SalesDocInfoViewModel_EventOpenSales);
            this._salesDocInfoViewModel.EventOpenSalesOrder -= new SalesDocInfoViewModel.DlgtOpenSalesOrder(SalesDocInfoViewModel_EventOpenSalesOrder);
            this._salesDocInfoViewModel.EventOpenWorkshopForms -= new SalesDocInfoViewModel.DlgtOpenWorkshopForms(SalesDocInfoViewModel_EventOpenWorkshopForms);
            base.OnClosing(e);
        }
        /// <summary>
        /// DevExpress calls this with Start, then Calculate once per row, then Finalize for each
        /// summary item. Rows are cast to OrderDocDTEntity, so the bound rows must be of that type.
        /// </summary>
        private void GridControl_CustomSummary(object sender, CustomSummaryEventArgs e)
        {
            // Total (non-group) summaries fall through without being computed here.
            if (e.IsGroupSummary)
            {
                if (e.SummaryProcess == CustomSummaryProcess.Start)
                {
                    // Start zeroes all four sums, whatever field the current item is for.
                    _price = 0;
                    _total = 0;
                    _tax = 0;
                    _outstanding = 0;
                }
                if (e.SummaryProcess == CustomSummaryProcess.Calculate)
                {
                    // Each Calculate step adds only the column that matches the summary item's
                    // field name. For example, a group with PriceEaExc values 10 and 15 ends with
                    // _price at 25.
                    if (((GridSummaryItem)e.Item).FieldName == "PriceEaExc")
                        _price += ((OrderDocDTEntity)e.Row).PriceEaExc;
                    if (((GridSummaryItem)e.Item).FieldName == "LineTaxAmt")
                        _tax += ((OrderDocDTEntity)e.Row).LineTaxAmt;
                    if (((GridSummaryItem)e.Item).FieldName == "LineTotInc")
                        _total += ((OrderDocDTEntity)e.Row).LineTotInc;
                    if (((GridSummaryItem)e.Item).FieldName == "Outstanding")
                        _outstanding += ((OrderDocDTEntity)e.Row).Outstanding;
                }
                if (e.SummaryProcess == CustomSummaryProcess.Finalize)
                {
                    // Finalize gives the grid the accumulated value for the item's field; an item
                    // with any other field name gets no value from here.
                    if (((GridSummaryItem)e.Item).FieldName == "PriceEaExc")
                        e.TotalValue = _price;
                    if (((GridSummaryItem)e.Item).FieldName == "LineTaxAmt")
                        e.TotalValue = _tax;
                    if (((GridSummaryItem)e.Item).FieldName == "LineTotInc")
                        e.TotalValue = _total;
                    if (((GridSummaryItem)e.Item).FieldName == "Outstanding")
                        e.TotalValue = _outstanding;
                }
            }
        }
        /// <summary>
        /// Groups on DocumentNumber read as "Total " followed by the value, so A1 shows as "Total
        /// A1"; other grouped columns keep their default text.
        /// </summary>
        private void GridControl_CustomGroupDisplayText(object sender, CustomGroupDisplayTextEventArgs e)
        {
            if (((GridColumn)e.Column).FieldName == "DocumentNumber")
            { e.DisplayText = "Total " + e.Value; }
        }
        /// <summary>
        /// Same summary steps for a second grid that has no Outstanding column. It reuses the
        /// shared price, tax and total fields and leaves _outstanding untouched.
        /// </summary>
        private void GridControl1_CustomSummary(object sender, CustomSummaryEventArgs e)
        {
            if (e.IsGroupSummary)
            {
                if (e.SummaryProcess == CustomSummaryProcess.Start)
                {
                    _price = 0;
                    _total = 0;
                    _tax = 0;
                }
                if (e.SummaryProcess == CustomSummaryProcess.Calculate)
                {
                    if (((GridSummaryItem)e.Item).FieldName == "PriceEaExc")
                        _price += ((OrderDocDTEntity)e.Row).PriceEaExc;
                    if (((GridSummaryItem)e.Item).FieldName == "LineTaxAmt")
                        _tax += ((OrderDocDTEntity)e.Row).LineTaxAmt;
                    if (((GridSummaryItem)e.Item).FieldName == "LineTotInc")
                        _total += ((OrderDocDTEntity)e.Row).LineTotInc;
                }
                if (e.SummaryProcess == CustomSummaryProcess.Finalize)
                {
                    if (((GridSummaryItem)e.Item).FieldName == "PriceEaExc")
                        e.TotalValue = _price;
                    if (((GridSummaryItem)e.Item).FieldName == "LineTaxAmt")
                        e.TotalValue = _tax;
                    if (((GridSummaryItem)e.Item).FieldName == "LineTotInc")
                        e.TotalValue = _total;
                }
            }
        }
        /// <summary>
        /// Same labelling rule as the first grid's group text handler.
        /// </summary>
        private void GridControl1_CustomGroupDisplayText(object sender, CustomGroupDisplayTextEventArgs e)
        {
            if (((GridColumn)e.Column).FieldName == "DocumentNumber")
            { e.DisplayText = "Total " + e.Value; }
        }
        private void GridTotal_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            // For unbound DateTime columns with a non-null value, dashes in the formatted text
            // become slashes; null values keep their default text.
            if (e.Column.UnboundType.ToString() == "DateTime" && e.Value != null)
            {
                e.DisplayText = e.DisplayText.ToString().Replace("-", "/");
            }
        }
    }
}
