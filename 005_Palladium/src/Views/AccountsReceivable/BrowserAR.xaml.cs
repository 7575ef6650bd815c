/*
 * Code-behind for the accounts-receivable browser window. It binds to a BrowserARViewModel,
 * subscribes to its events and answers them by opening dialogs, or by turning the window's grids
 * and trend chart into print previews, PDF files and Excel workbooks. Each output handler maps a
 * tab name, or "All", to DevExpress printable links built over a grid's TableView. The all-tab
 * Excel exports merge every tab's pages into the first tab's document, while _sheetNames, filled
 * in tab order, gives PrintingSystem_XlSheetCreated its sheet names. Summary rows for several
 * grids are rebuilt when their data or grouping changes, and three grid layouts are restored from
 * XML files during construction.
 */
using Microsoft.Win32;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.Data.Filtering;
using DevExpress.XtraCharts.Designer;
using DevExpress.XtraPrinting;
using Palladium.Common.Resources;

namespace Palladium.Views.AccountsReceivable
{
    public partial class BrowserAR : ViewBase, System.ComponentModel.INotifyPropertyChanged
    {
        #region Private Members
        // Properties
        private BrowserARViewModel _browserARViewModel;

        /// <summary>
        /// Tab headers in export order, read by PrintingSystem_XlSheetCreated by sheet index. Each
        /// Excel export clears the list at its start. The all-tab path then appends one header per
        /// tab, so index i holds the header of tab i. It holds plain objects, so headers are
        /// converted to strings when they are read back.
        /// </summary>
        private ArrayList _sheetNames = new ArrayList();
        #endregion

        #region Dependency
        #endregion

        #region Public Members
        /// <summary>
        /// Raised through OnPropertyChanged. The window implements INotifyPropertyChanged itself,
        /// apart from the view model that is set as its DataContext.
        /// </summary>
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;

        protected virtual void OnPropertyChanged(string propertyName)
        {
            // The delegate is copied to a local first. A handler removed on another thread between
            // the null check and the call then cannot leave a null behind to invoke.
            System.ComponentModel.PropertyChangedEventHandler handler = PropertyChanged;
            if (handler != null)
            {
                handler(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }

        // Constructors
        /// <summary>
        /// public constructor
        /// </summary>
        public BrowserAR(BrowserARViewModel browserARViewModel)
        {
            // InitializeComponent must run first. It creates the named grids, tab items and chart
            // that every handler below reaches through its generated field.
            InitializeComponent();

            _browserARViewModel = browserARViewModel;

            // From here on, bindings in the XAML resolve against the injected view model.
            this.DataContext = _browserARViewModel;

            // The constructor attaches twelve handlers, one for each UI action the view model
            // raises an event for: opening windows, printing, exporting and closing. They are
            // attached before BrowserARLoad runs, so any of these events that the load raises
            // already reaches this window.
            _browserARViewModel.EventOpenCustomerPickerForm += new BrowserARViewModel.DlgtOpenCustomerPickerForm(BrowserARViewModel_EventOpenCustomerPickerForm);
            _browserARViewModel.EventOpenSalesPickerForm += new BrowserARViewModel.DlgtOpenSalesPickerForm(BrowserARViewModel_EventOpenSalesPickerForm);
            _browserARViewModel.EventExportToExcel += new BrowserARViewModel.DlgtExportToExcel(BrowserARViewModel_EventExportToExcel);
            _browserARViewModel.EventCloseBrowserAR += new BrowserARViewModel.DlgtCloseBrowserARForm(BrowserARViewModel_EventCloseBrowserAR);
            _browserARViewModel.EventDlgtOpenSalesPickerFormForInvoiceJob += new BrowserARViewModel.DlgtOpenSalesPickerFormForInvoiceJob(BrowserARViewModel_EventDlgtOpenSalesPickerFormForInvoiceJob);
            // The print handler and the two email handlers take a tab item name such as
            // "tpgQuotes". The email handlers also accept "All".
            _browserARViewModel.EventPrintSelectedTabInformation += _browserARViewModel_EventPrintSelectedTabInformation;
            _browserARViewModel.EventEmailPDFSelectedTabInformation += _browserARViewModel_EventEmailPDFSelectedTabInformation;
            _browserARViewModel.EventEmailEXCELSelectedTabInformation += _browserARViewModel_EventEmailEXCELSelectedTabInformation;
            _browserARViewModel.EventOpenSalesQuotes += new BrowserARViewModel.DlgtOpenSalesQuotes(BrowserARViewModel_EventOpenSalesQuotes);
            _browserARViewModel.EventOpenReceipt += new BrowserARViewModel.DlgtOpenReceipt(BrowserARViewModel_EventOpenReceipt);
            _browserARViewModel.EventEmailExportToExcel += new BrowserARViewModel.DlgtEmailExportToExcel(BrowserARViewModel_EventEmailExportToExcel);
            _browserARViewModel.EventOpenCRMUserProcessingForm += new BrowserARViewModel.DlgtOpenCRMUserProcessingForm(BrowserARViewModel_EventOpenCRMUserProcessingForm);
            // This runs last, after the load. It reads _browserARViewModel.LayoutPath, so the view
            // model must have that list filled by this point.
            _browserARViewModel.BrowserARLoad();
            GetLayoutFromXML();
        }

        /// <summary>
        /// Builds an Excel file for the named tab, or for a fixed set of grid tabs when name is
        /// "All". It puts one PrintableControlLink per grid into a CompositeLink. Every grid cast
        /// here needs the grid's View to be a TableView, or it throws. A name that matches no case
        /// leaves the list empty before the composite is built.
        /// </summary>
        private void _browserARViewModel_EventEmailEXCELSelectedTabInformation(string name)
        {
            List<DevExpress.Xpf.Printing.TemplatedLink> links = new List<DevExpress.Xpf.Printing.TemplatedLink>();
            switch (name)
            {
                // The order of the Add calls fixes the order of the output: 14 grids, from
                // customer info to customer enquiries. The trends chart and the trading-times grid
                // are not in this list.
                case "All":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdCustomerInfo.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)ContactsGridView.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdDelLocation.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdAgeAnalysis.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdQuotes.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdProfitability.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdOpenOrders.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdTransactions.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdItemSales.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdTargets.View));
                    // The notes grid hides its column headers on screen. They are switched on
                    // before its link is made, so the exported rows carry headings. The last line
                    // of the method switches them off again.
                    this.NotesTableView.ShowColumnHeaders = true;
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdNotes.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdLinkedCustomer.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdManJobs.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdCustomerEnquiries.View));
                    break;
                case "tpgCustomerInfo":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdCustomerInfo.View));
                    break;
                case "tpgCustomerContacts":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)ContactsGridView.View));
                    break;
                case "tpgDelLocation":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdDelLocation.View));
                    break;
                case "tpgAgeAnalysis":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdAgeAnalysis.View));
                    break;
                case "tpgQuotes":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdQuotes.View));
                    break;
                case "tpgProfitability":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdProfitability.View));
                    break;
                case "tpgOpenOrders":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdOpenOrders.View));
                    break;
                case "tpgTransactions":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdTransactions.View));
                    break;
                case "tpgItemSales":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdItemSales.View));
                    break;
                case "tpgTrends":
                    // Trends is the only tab exported from the chart control rather than from a
                    // grid view.
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink(chartBarCurrentYear));
                    break;
                case "tpgNotes":
                    this.NotesTableView.ShowColumnHeaders = true;
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdNotes.View));
                    break;
                case "tpgTargets":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdTargets.View));
                    break;
                case "tpgLinkedCustomer":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdLinkedCustomer.View));
                    break;
                case "tpgManJobs":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdManJobs.View));
                    break;
                case "tpgCustomerEnquiries":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdCustomerEnquiries.View));
                    break;
                default:
                    break;
            }

            // The composite joins the links' output in list order into one document.
            DevExpress.Xpf.Printing.CompositeLink compositeLink = new DevExpress.Xpf.Printing.CompositeLink(links);
            // Page breaks follow links 0 to 12. With the 14 links of the "All" list, every grid
            // therefore ends on its own page, and the last one needs no break after it. The
            // indices assume the "All" case filled the list, so adding or removing a grid there
            // means changing these lines to match.
            if (name == "All")
            {
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[0]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[1]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[2]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[3]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[4]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[5]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[6]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[7]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[8]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[9]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[10]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[11]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[12]) { PageBreakAfter = true });
            }

            // Landscape is set once for the whole composite, not per link.
            compositeLink.Landscape = true;
            // SingleFilePageByPage writes one file with each page on its own sheet, so the page
            // breaks above become sheet boundaries. The name CustInfo.xls in the internet cache
            // folder is fixed, so every call writes to the same path.
            compositeLink.ExportToXlsx(Environment.GetFolderPath(System.Environment.SpecialFolder.InternetCache) + "\\CustInfo.xls", new DevExpress.XtraPrinting.XlsxExportOptions { ExportMode = DevExpress.XtraPrinting.XlsxExportMode.SingleFilePageByPage, SheetName = "Test" });


            // Puts the on-screen notes grid back to hidden headers, whichever case ran, including
            // the cases that never turned them on.
            this.NotesTableView.ShowColumnHeaders = false;
        }

        /// <summary>
        /// PDF counterpart of the Excel email export. It uses the same tab-to-grid mapping and adds
        /// a trading-times grid. The trends tab is answered with a message instead of a link. An
        /// unmatched name leaves the list empty, as in the Excel version.
        /// </summary>
        private void _browserARViewModel_EventEmailPDFSelectedTabInformation(string name)
        {
            List<DevExpress.Xpf.Printing.TemplatedLink> links = new List<DevExpress.Xpf.Printing.TemplatedLink>();
            switch (name)
            {
                case "All":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdCustomerInfo.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)ContactsGridView.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdDelLocation.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdAgeAnalysis.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdQuotes.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdProfitability.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdOpenOrders.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdTransactions.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdItemSales.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdTargets.View));
                    this.NotesTableView.ShowColumnHeaders = true;
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdNotes.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdLinkedCustomer.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdManJobs.View));
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdCustomerEnquiries.View));
                    // Trading times is the 15th link here, at index 14, after customer enquiries
                    // at index 13.
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdCustomerTradingTimes.View));
                    break;
                case "tpgCustomerInfo":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdCustomerInfo.View));
                    break;
                case "tpgCustomerContacts":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)ContactsGridView.View));
                    break;
                case "tpgDelLocation":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdDelLocation.View));
                    break;
                case "tpgAgeAnalysis":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdAgeAnalysis.View));
                    break;
                case "tpgQuotes":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdQuotes.View));
                    break;
                case "tpgProfitability":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdProfitability.View));
                    break;
                case "tpgOpenOrders":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdOpenOrders.View));
                    break;
                case "tpgTransactions":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdTransactions.View));
                    break;
                case "tpgItemSales":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdItemSales.View));
                    break;
                case "tpgTrends":
                    // No link is added for trends. The message uses the WinForms MessageBox, shown
                    // from this WPF window.
                    System.Windows.Forms.MessageBox.Show("Trends cannot be Emailed (Adobe).", "Email", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                    break;
                case "tpgTargets":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdTargets.View));
                    break;
                case "tpgLinkedCustomer":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdLinkedCustomer.View));
                    break;
                case "tpgManJobs":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdManJobs.View));
                    break;
                case "tpgCustomerEnquiries":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdCustomerEnquiries.View));
                    break;
                case "tpgNotes":
                    this.NotesTableView.ShowColumnHeaders = true;
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdNotes.View));
                    break;
                case "tpgTradingTimes":
                    links.Add(new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdCustomerTradingTimes.View));
                    break;
                default:
                    break;
            }
            
            DevExpress.Xpf.Printing.CompositeLink compositeLink = new DevExpress.Xpf.Printing.CompositeLink(links);
            // These are the same 13 breaks as in the Excel version. With 15 links here, breaks
            // follow indices 0 to 12, so the customer enquiries and trading times grids (indices
            // 13 and 14) have no break between them.
            if (name == "All")
            {
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[0]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[1]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[2]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[3]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[4]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[5]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[6]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[7]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[8]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[9]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[10]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[11]) { PageBreakAfter = true });
                compositeLink.PageBreaks.Add(new DevExpress.Xpf.Printing.PageBreakInfo(links[12]) { PageBreakAfter = true });
            }

            compositeLink.Landscape = true;
            // Written to CustInfo.pdf in the internet cache folder, the same fixed path on every
            // call.
            compositeLink.ExportToPdf(Environment.GetFolderPath(System.Environment.SpecialFolder.InternetCache) + "\\CustInfo.pdf");
            this.NotesTableView.ShowColumnHeaders = false;
        }

        /// <summary>
        /// Opens a print preview for one tab's grid. This handler has no "All" case, so "All" or
        /// any unknown name falls to default and nothing is shown.
        /// </summary>
        private void _browserARViewModel_EventPrintSelectedTabInformation(string Name)
        {
            switch (Name)
            {
                // Each case builds a new link over that grid's TableView and shows its preview
                // with this window as the owner.
                case "tpgCustomerInfo":
                    (new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdCustomerInfo.View)).ShowPrintPreviewDialog(this);
                    break;
                case "tpgCustomerContacts":
                    (new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)ContactsGridView.View)).ShowPrintPreviewDialog(this);
                    break;
                case "tpgDelLocation":
                    (new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdDelLocation.View)).ShowPrintPreviewDialog(this);
                    break;
                case "tpgAgeAnalysis":
                    (new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdAgeAnalysis.View)).ShowPrintPreviewDialog(this);
                    break;
                case "tpgQuotes":
                    (new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdQuotes.View)).ShowPrintPreviewDialog(this);
                    break;
                case "tpgProfitability":
                    (new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdProfitability.View)).ShowPrintPreviewDialog(this);
                    break;
                case "tpgOpenOrders":
                    (new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdOpenOrders.View)).ShowPrintPreviewDialog(this);
                    break;
                case "tpgTransactions":
                    (new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdTransactions.View)).ShowPrintPreviewDialog(this);
                    break;
                case "tpgItemSales":
                    (new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdItemSales.View)).ShowPrintPreviewDialog(this);
                    break;
                case "tpgTrends":
                    // Trends is not previewed. Only a message is shown.
                    System.Windows.Forms.MessageBox.Show("Trends cannot be Printed.", "Print", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                    break;
                case "tpgTargets":
                    (new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdTargets.View)).ShowPrintPreviewDialog(this);
                    break;
                case "tpgNotes":
                    // Headers are on only around the preview. They are turned off again once
                    // ShowPrintPreviewDialog returns, so the on-screen grid goes back to its
                    // normal look.
                    this.NotesTableView.ShowColumnHeaders = true;
                    DevExpress.Xpf.Printing.PrintableControlLink link = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdNotes.View);
                    link.ShowPrintPreviewDialog(this);
                    this.NotesTableView.ShowColumnHeaders = false;
                    break;
                case "tpgLinkedCustomer":
                    (new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdLinkedCustomer.View)).ShowPrintPreviewDialog(this);
                    break;
                case "tpgManJobs":
                    (new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdManJobs.View)).ShowPrintPreviewDialog(this);
                    break;
                case "tpgCustomerEnquiries":
                    (new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdCustomerEnquiries.View)).ShowPrintPreviewDialog(this);
                    break;
                case "tpgTradingTimes":
                    (new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdCustomerTradingTimes.View)).ShowPrintPreviewDialog(this);
                    break;
                default:
                    break;
            }
        }

        #endregion
        
        #region Private Methods
        /// <summary>
        /// Get Layout From XML
        /// </summary>
        private void GetLayoutFromXML()
        {
            // Restores the saved layouts of the quotes, profitability and open-orders grids. Each
            // path picks its grid by substring, tested in the order Quotes, Profitability,
            // OpenOrders. A path that contains several of these names goes to the first match, and
            // a path with none of them restores no grid. The outer catch stops the whole loop at
            // the first error outside the inner try, such as a failed write, and shows that error.
            try
            {
                foreach (string s in _browserARViewModel.LayoutPath)
                {
                    // An existing file is tried first. The inner block ends with continue whether
                    // it succeeds or fails, so the default-layout code below runs only for files
                    // that do not exist yet.
                    if (File.Exists(s))
                    {
                        try
                        {
                            if (s.Contains("Quotes"))
                            {
                                grdQuotes.RestoreLayoutFromXml(s);
                            }
                            else if (s.Contains("Profitability"))
                            {
                                grdProfitability.RestoreLayoutFromXml(s);
                            }
                            else if (s.Contains("OpenOrders"))
                            {
                                grdOpenOrders.RestoreLayoutFromXml(s);
                            }

                            continue;
                        }
                        catch
                        {
                            // A file that the grid cannot restore is deleted, and the loop moves
                            // on. For this session the grid keeps its XAML layout. At the next
                            // construction the path is missing, so it gets the default written.
                            File.Delete(s);
                            continue;
                        }
                    }

                    // The default text comes from the InvPickerDefaultLayout resource. It is
                    // written to disk first and then restored from that file, so the grid reads it
                    // through the same path as a saved layout.
                    string layoutString = CommonResource.InvPickerDefaultLayout;
                    File.WriteAllText(s, layoutString);
                    // Same substring dispatch as above. A path matching none of the names still
                    // gets its default file written.
                    if (s.Contains("Quotes"))
                    {
                        grdQuotes.RestoreLayoutFromXml(s);
                    }
                    else if (s.Contains("Profitability"))
                    {
                        grdProfitability.RestoreLayoutFromXml(s);
                    }
                    else if (s.Contains("OpenOrders"))
                    {
                        grdOpenOrders.RestoreLayoutFromXml(s);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        
        /// <summary>
        /// Shows the customer picker modally. Returns true only when DialogResult is true; false,
        /// or null when the dialog closed without a result, both return false.
        /// </summary>
        private bool BrowserARViewModel_EventOpenCustomerPickerForm(CustomerPickViewModel customerPickViewModel)
        {
            CustomerPicker customerPicker = new CustomerPicker(customerPickViewModel);
            customerPicker.ShowDialog();

            if (customerPicker.DialogResult == true)
                return true;
            else
                return false;
        }
        
        /// <summary>
        /// Opens the sales window modally with the view model supplied by the event. The handler
        /// returns only after that window closes.
        /// </summary>
        private void BrowserARViewModel_EventOpenSalesPickerForm(SalesViewModel salesViewModel)
        {
            Sales salesForm = new Sales(salesViewModel);
            salesForm.ShowDialog();
        }

        /// <summary>
        /// Opens Quote Worksheet Form.
        /// </summary>
        /// <param name="createQuotationViewModel"></param>
        private void BrowserARViewModel_EventDlgtOpenSalesPickerFormForInvoiceJob(CreateQuotationViewModel createQuotationViewModel)
        {
            Workshop.CreateQuotation quotationWindow;

            // Uses the view model object that came with the event. ShowDialog returns only after
            // the quotation window closes.
            quotationWindow = new Workshop.CreateQuotation(createQuotationViewModel);
            quotationWindow.ShowDialog();
        }

        /// <summary>
        /// Export To Excel based on selected filtered tab.
        /// </summary>
        private void BrowserARViewModel_EventExportToExcel_OLD(string selectedTabPage, bool isAllTabPage)
        {
            if (isAllTabPage)
            {
                DataTable myTable = new DataTable();
                foreach (var item in grdLinkedCustomer.Columns)
                {
                    myTable.Columns.Add(item.FieldName);
                }
                for (int i = 0; i < grdLinkedCustomer.VisibleRowCount; i++)
                {
                    DataRow row = myTable.NewRow();
                    foreach (DevExpress.Xpf.Grid.GridColumn item in grdLinkedCustomer.Columns)
                    {
                        row[item.FieldName] = grdLinkedCustomer.GetCellValue(i, item);
                    }
                    
                    myTable.Rows.Add(row);
                }

                Grid grd = new Grid();
                grd.DataContext = _browserARViewModel.CustomerContactsEntities;
                DevExpress.XtraGrid.GridControl gridControl1;
                DevExpress.XtraGrid.Views.Grid.GridView gridView1;
                gridControl1 = new DevExpress.XtraGrid.GridControl();
                gridView1 = new DevExpress.XtraGrid.Views.Grid.GridView();
                gridControl1.Dock = System.Windows.Forms.DockStyle.Fill;
                gridControl1.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {gridView1});
                gridControl1.MainView = gridView1;
                gridView1.GridControl = gridControl1;
                
                gridView1.Columns.Clear();
                for (int i = 0; i < myTable.Columns.Count; i++)
                {
                    gridView1.Columns.AddField((myTable.Columns[i]).ToString());
                }
                
                gridControl1.DataSource = myTable;
            }
        }

        /// <summary>
        /// The printing system raises this event once for each sheet. _sheetNames is filled in tab
        /// order by the all-tab exports; a sheet past its end keeps the name from the export options.
        /// </summary>
        private void PrintingSystem_XlSheetCreated(object sender, XlSheetCreatedEventArgs e)
        {
            // Convert.ToString turns a null header into an empty string. In the single-tab export
            // paths nothing is added after the Clear, so Count is 0 and the sheet keeps the
            // SheetName from its export options.
            if (e.Index < _sheetNames.Count)
            {
                e.SheetName = Convert.ToString(_sheetNames[e.Index]);
            }
        }

        /// <summary>
        /// Writes the selected tab, or every tab when isAllTabPage is true, to a new .xlsx file on
        /// the desktop and then opens it. The all-tab path builds one document per tab item and
        /// merges them into the first. The single-tab path exports one link.
        /// </summary>
        private void BrowserARViewModel_EventExportToExcel(string selectedTabPage, bool isAllTabPage, string exportFilePath)
        {
            // Clearing drops names left from an earlier export, so index i again means tab i of
            // this export.
            if (_sheetNames != null)
            {
                _sheetNames.Clear();
            }

            // kvp will hold the first tab's link, whose document is the merge target.
            // linkCollection holds every other tab keyed by its header, so two tabs with the same
            // header text make Add throw.
            KeyValuePair<string, DevExpress.Xpf.Printing.PrintableControlLink> kvp = new KeyValuePair<string, DevExpress.Xpf.Printing.PrintableControlLink>();
            Dictionary<string, DevExpress.Xpf.Printing.PrintableControlLink> linkCollection = new Dictionary<string, DevExpress.Xpf.Printing.PrintableControlLink>();
            if (isAllTabPage)
            {
                // The current selection is saved here and put back after the file has been opened.
                // In between, the Trends tab is the selected one.
                int selectedIndex = dxTabAccountEnquiries.SelectedIndex;
                dxTabAccountEnquiries.SelectedItem = tpgTrends;
                // Every item in the tab control is exported, in Items order, so a tab added in the
                // XAML also adds a sheet. Unless its header is exactly "Trends", a tab's content
                // must be a GridControl with a TableView, and every header must be a string, or
                // the casts below throw.
                foreach (DevExpress.Xpf.Core.DXTabItem tabPage in dxTabAccountEnquiries.Items)
                {
                    DevExpress.Xpf.Printing.PrintableControlLink linkTable;
                    // Trends is recognised by its header text here, not by the tpg name that the
                    // single-tab switch uses.
                    if (tabPage.Header.ToString() == "Trends")
                    {
                        // Every link gets its tab header as document name and page header, plus
                        // the same custom landscape paper size, so all tabs are laid out on one
                        // page shape.
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink(chartBarCurrentYear)
                        {
                            DocumentName = Convert.ToString(tabPage.Header),
                            PaperKind = System.Drawing.Printing.PaperKind.Custom,
                            CustomPaperSize = new System.Drawing.Size(6300, 3300),
                            Landscape = true,
                            PageHeaderData = (string)tabPage.Header
                        };
                    }
                    else
                    {
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)((DevExpress.Xpf.Grid.GridControl)((System.Windows.Controls.ContentControl)tabPage).Content).View)
                        {
                            DocumentName = Convert.ToString(tabPage.Header),
                            PaperKind = System.Drawing.Printing.PaperKind.Custom,
                            CustomPaperSize = new System.Drawing.Size(6300, 3300),
                            Landscape = true,
                            PageHeaderData = (string)tabPage.Header
                        };
                    }

                    // The sheet-name handler is attached to each link's printing system. Only the
                    // first link's system performs the export, because only kvp.Value is exported
                    // below.
                    linkTable.PrintingSystem.XlSheetCreated += PrintingSystem_XlSheetCreated;
                    // Passing false builds the pages in the foreground, so Document.Pages is
                    // complete before the merge copies it.
                    linkTable.CreateDocument(false);
                    // Added right after each tab's document is built, in tab order, so _sheetNames
                    // stays index-aligned with Items.
                    _sheetNames.Add(tabPage.Header);

                    // Tab index 0 owns the merged document. The tab control therefore needs at
                    // least one item; otherwise kvp keeps its default and holds no link.
                    if (dxTabAccountEnquiries.Items.IndexOf(tabPage) == 0)
                    {
                        kvp = new KeyValuePair<string, DevExpress.Xpf.Printing.PrintableControlLink>((string)tabPage.Header, linkTable);
                    }
                    else
                    {
                        linkCollection.Add((string)tabPage.Header, linkTable);
                    }
                }

                // Appends the other tabs' pages to the first document. For tabs A, B and C, A's
                // document ends with A's pages followed by those of B and C, in the order
                // linkCollection enumerates them.
                foreach (var item in linkCollection)
                {
                    kvp.Value.PrintingSystem.Document.Pages.AddRange(item.Value.PrintingSystem.Document.Pages);
                }

                // ToFileTime gives a count of 100-nanosecond ticks, so each export gets a new file
                // name instead of reusing the previous one.
                string filepath = $"{System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop)}\\ExcelExport{DateTime.Now.ToFileTime()}.xlsx";
                // SingleFile mode with hyperlinks kept, applied to the merged document of all
                // tabs.
                kvp.Value.ExportToXlsx(filepath, new DevExpress.XtraPrinting.XlsxExportOptions { ExportMode = DevExpress.XtraPrinting.XlsxExportMode.SingleFile, ExportHyperlinks = true });
                // Process.Start with a file path hands the file to the shell, which opens it with
                // the application associated with .xlsx.
                Process.Start(filepath);

                // Restores the tab that was selected before the export switched to Trends.
                dxTabAccountEnquiries.SelectedIndex = selectedIndex;
            }
            else
            {
                DevExpress.Xpf.Printing.PrintableControlLink linkTable;
                // Maps the tab item name to its grid. The default case falls back to the
                // customer-info grid, so an unrecognised name still produces a file.
                switch (selectedTabPage)
                {
                    case "tpgCustomerInfo":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdCustomerInfo.View);
                        break;
                    case "tpgCustomerContacts":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)ContactsGridView.View);
                        break;
                    case "tpgDelLocation":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdDelLocation.View);
                        break;
                    case "tpgAgeAnalysis":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdAgeAnalysis.View);
                        break;
                    case "tpgQuotes":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdQuotes.View);
                        break;
                    case "tpgProfitability":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdProfitability.View);
                        break;
                    case "tpgOpenOrders":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdOpenOrders.View);
                        break;
                    case "tpgTransactions":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdTransactions.View);
                        break;
                    case "tpgItemSales":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdItemSales.View);
                        break;
                    case "tpgTrends":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink(chartBarCurrentYear);
                        break;
                    case "tpgNotes":
                        // Headers are switched on so the exported notes have column headings.
                        this.NotesTableView.ShowColumnHeaders = true;
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdNotes.View);
                        break;
                    case "tpgTargets":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdTargets.View);
                        break;
                    case "tpgLinkedCustomer":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdLinkedCustomer.View);
                        break;
                    case "tpgManJobs":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdManJobs.View);
                        break;
                    case "tpgCustomerEnquiries":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdCustomerEnquiries.View);
                        break;
                    case "tpgTradingTimes":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdCustomerTradingTimes.View);
                        break;
                    default:
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdCustomerInfo.View);
                        break;
                }
                // The same sheet-name handler runs here. After the Clear above it finds no names
                // and leaves the sheet name from the options.
                linkTable.PrintingSystem.XlSheetCreated += PrintingSystem_XlSheetCreated;
                
                linkTable.CreateDocument(false);
                string filepath = $"{System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop)}\\ExcelExport{DateTime.Now.ToFileTime()}.xlsx";
                // The sheet is named from the view model's SelectedTabPage header, not from the
                // selectedTabPage argument. The sheet name matches the exported grid only while
                // the two refer to the same tab.
                linkTable.ExportToXlsx(filepath, new DevExpress.XtraPrinting.XlsxExportOptions { ExportMode = DevExpress.XtraPrinting.XlsxExportMode.SingleFilePageByPage, ExportHyperlinks = true, SheetName = Convert.ToString(_browserARViewModel.SelectedTabPage.Header) });
                Process.Start(filepath);
            }
        }

        private void ExportToExcel()
        {
            
        }
        
        #region Event Handlers

        /// <summary>
        /// The end of a grouping change and a new items source both lead to the same rebuild, so
        /// group rows always get their sums.
        /// </summary>
        private void grdQuotes_EndGrouping(object sender, RoutedEventArgs e)
        {
            PopulateQuotesSummary();
        }

        private void grdQuotes_ItemsSourceChanged(object sender, DevExpress.Xpf.Grid.ItemsSourceChangedEventArgs e)
        {
            PopulateQuotesSummary();
        }

        /// <summary>
        /// Rebuilds the quotes grid's footer totals and per-group sums for Total and TotalForeign.
        /// Both collections are cleared first because this runs after every grouping change and
        /// every new items source; without the Clear each call would add another copy of each
        /// summary. {0:N2} shows two decimals with group separators, e.g. 1234.5 as 1,234.50 under
        /// an English culture.
        /// </summary>
        private void PopulateQuotesSummary()
        {
            grdQuotes.TotalSummary.Clear();
            grdQuotes.GroupSummary.Clear();

            grdQuotes.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "Total",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });
            grdQuotes.GroupSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "Total",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });

            grdQuotes.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "TotalForeign",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });
            grdQuotes.GroupSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "TotalForeign",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });
        }

        /// <summary>
        /// Same trigger pair as the quotes grid.
        /// </summary>
        private void grdProfitability_EndGrouping(object sender, RoutedEventArgs e)
        {
            PopulateProfitabilitySummary();
        }

        private void grdProfitability_ItemsSourceChanged(object sender, DevExpress.Xpf.Grid.ItemsSourceChangedEventArgs e)
        {
            PopulateProfitabilitySummary();
        }

        /// <summary>
        /// Same clear-then-add pattern as the quotes grid. Revenue, Cost and GrossProfit each get a
        /// footer total and a per-group sum, all formatted N2.
        /// </summary>
        private void PopulateProfitabilitySummary()
        {
            grdProfitability.TotalSummary.Clear();
            grdProfitability.GroupSummary.Clear();

            grdProfitability.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "Revenue",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });
            grdProfitability.GroupSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "Revenue",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });

            grdProfitability.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "Cost",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });
            grdProfitability.GroupSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "Cost",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });

            grdProfitability.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "GrossProfit",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });
            grdProfitability.GroupSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "GrossProfit",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });
        }

        /// <summary>
        /// Grouping ends and items-source changes both rebuild the open-orders summaries.
        /// </summary>
        private void grdOpenOrders_EndGrouping(object sender, RoutedEventArgs e)
        {
            PopulateOpenOrdersSummary();
        }

        private void grdOpenOrders_ItemsSourceChanged(object sender, DevExpress.Xpf.Grid.ItemsSourceChangedEventArgs e)
        {
            PopulateOpenOrdersSummary();
        }

        /// <summary>
        /// Clear-then-add again. Qty, QtyRemaining, UnitPrice and RemainingOrderValue each get a
        /// footer total and a per-group sum, so after any rebuild each field has exactly one of
        /// each.
        /// </summary>
        private void PopulateOpenOrdersSummary()
        {
            grdOpenOrders.TotalSummary.Clear();
            grdOpenOrders.GroupSummary.Clear();

            grdOpenOrders.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "Qty",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });
            grdOpenOrders.GroupSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "Qty",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });

            grdOpenOrders.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "QtyRemaining",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });
            grdOpenOrders.GroupSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "QtyRemaining",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });

            grdOpenOrders.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "UnitPrice",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });
            grdOpenOrders.GroupSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "UnitPrice",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });

            grdOpenOrders.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "RemainingOrderValue",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });
            grdOpenOrders.GroupSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "RemainingOrderValue",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });
        }

        /// <summary>
        /// Same trigger pair for the item-sales grid. What it builds depends on view-model state at
        /// the time of the call.
        /// </summary>
        private void grdItemSales_EndGrouping(object sender, RoutedEventArgs e)
        {
            PopulateItemSalesSummary();
        }

        private void grdItemSales_ItemsSourceChanged(object sender, DevExpress.Xpf.Grid.ItemsSourceChangedEventArgs e)
        {
            PopulateItemSalesSummary();
        }

        /// <summary>
        /// Both collections are cleared first. Nothing is added until the view model's
        /// _isDoneLoading flag is set, so events fired before then leave the grid with no summaries
        /// at all.
        /// </summary>
        private void PopulateItemSalesSummary()
        {
            grdItemSales.TotalSummary.Clear();
            grdItemSales.GroupSummary.Clear();

            if (_browserARViewModel._isDoneLoading)
            {
                // With InvShowItemCostValue set, Cost and Profit are summed alongside Qty and
                // Revenue. With it off, only Qty and Revenue get sums, and no Cost or Profit
                // summary exists in footers or group rows.
                if (_browserARViewModel.InvShowItemCostValue)
                {
                    grdItemSales.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
                    {
                        FieldName = "Qty",
                        SummaryType = DevExpress.Data.SummaryItemType.Sum,
                        DisplayFormat = "{0:N2}"
                    });
                    grdItemSales.GroupSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
                    {
                        FieldName = "Qty",
                        SummaryType = DevExpress.Data.SummaryItemType.Sum,
                        DisplayFormat = "{0:N2}"
                    });

                    grdItemSales.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
                    {
                        FieldName = "Revenue",
                        SummaryType = DevExpress.Data.SummaryItemType.Sum,
                        DisplayFormat = "{0:N2}"
                    });
                    grdItemSales.GroupSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
                    {
                        FieldName = "Revenue",
                        SummaryType = DevExpress.Data.SummaryItemType.Sum,
                        DisplayFormat = "{0:N2}"
                    });

                    grdItemSales.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
                    {
                        FieldName = "Cost",
                        SummaryType = DevExpress.Data.SummaryItemType.Sum,
                        DisplayFormat = "{0:N2}"
                    });
                    grdItemSales.GroupSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
                    {
                        FieldName = "Cost",
                        SummaryType = DevExpress.Data.SummaryItemType.Sum,
                        DisplayFormat = "{0:N2}"
                    });

                    grdItemSales.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
                    {
                        FieldName = "Profit",
                        SummaryType = DevExpress.Data.SummaryItemType.Sum,
                        DisplayFormat = "{0:N2}"
                    });
                    grdItemSales.GroupSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
                    {
                        FieldName = "Profit",
                        SummaryType = DevExpress.Data.SummaryItemType.Sum,
                        DisplayFormat = "{0:N2}"
                    });
                }
                else
                {
                    grdItemSales.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
                    {
                        FieldName = "Qty",
                        SummaryType = DevExpress.Data.SummaryItemType.Sum,
                        DisplayFormat = "{0:N2}"
                    });
                    grdItemSales.GroupSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
                    {
                        FieldName = "Qty",
                        SummaryType = DevExpress.Data.SummaryItemType.Sum,
                        DisplayFormat = "{0:N2}"
                    });

                    grdItemSales.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
                    {
                        FieldName = "Revenue",
                        SummaryType = DevExpress.Data.SummaryItemType.Sum,
                        DisplayFormat = "{0:N2}"
                    });
                    grdItemSales.GroupSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
                    {
                        FieldName = "Revenue",
                        SummaryType = DevExpress.Data.SummaryItemType.Sum,
                        DisplayFormat = "{0:N2}"
                    });
                }
            }
        }

        /// <summary>
        /// Age analysis gets footer totals only, with no group sums: Total, Current, and
        /// Period2Value to Period5Value. They are rebuilt only when the items source changes, and
        /// cleared first so a new data source does not stack duplicates.
        /// </summary>
        private void grdAgeAnalysis_ItemsSourceChanged(object sender, DevExpress.Xpf.Grid.ItemsSourceChangedEventArgs e)
        {
            grdAgeAnalysis.TotalSummary.Clear();
            grdAgeAnalysis.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "Total",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });
            grdAgeAnalysis.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "Current",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });
            grdAgeAnalysis.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "Period2Value",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });
            grdAgeAnalysis.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "Period3Value",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });
            grdAgeAnalysis.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "Period4Value",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });
            grdAgeAnalysis.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "Period5Value",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });
        }

        /// <summary>
        /// Add Summary Method for Target.
        /// </summary>
        private void grdTargets_ItemsSourceChanged(object sender, DevExpress.Xpf.Grid.ItemsSourceChangedEventArgs e)
        {
            // Only TotalSummary is cleared and refilled, giving one footer sum over Target.
            grdTargets.TotalSummary.Clear();
            grdTargets.TotalSummary.Add(new DevExpress.Xpf.Grid.GridSummaryItem
            {
                FieldName = "Target",
                SummaryType = DevExpress.Data.SummaryItemType.Sum,
                DisplayFormat = "{0:N2}"
            });
        }
        #endregion

        /// <summary>
        /// Detaches nine of the constructor's handlers, so later events from the view model no
        /// longer open windows or exports from this instance. Removing a freshly created delegate
        /// works because delegates compare equal when their target and method match. base.OnClosing
        /// runs after the removals.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _browserARViewModel.EventOpenCustomerPickerForm -= new BrowserARViewModel.DlgtOpenCustomerPickerForm(BrowserARViewModel_EventOpenCustomerPickerForm);
            _browserARViewModel.EventOpenSalesPickerForm -= new BrowserARViewModel.DlgtOpenSalesPickerForm(BrowserARViewModel_EventOpenSalesPickerForm);
            _browserARViewModel.EventExportToExcel -= new BrowserARViewModel.DlgtExportToExcel(BrowserARViewModel_EventExportToExcel);
            _browserARViewModel.EventCloseBrowserAR -= new BrowserARViewModel.DlgtCloseBrowserARForm(BrowserARViewModel_EventCloseBrowserAR);
            _browserARViewModel.EventDlgtOpenSalesPickerFormForInvoiceJob -= new BrowserARViewModel.DlgtOpenSalesPickerFormForInvoiceJob(BrowserARViewModel_EventDlgtOpenSalesPickerFormForInvoiceJob);
            _browserARViewModel.EventOpenSalesQuotes -= BrowserARViewModel_EventOpenSalesQuotes;
            _browserARViewModel.EventOpenReceipt -= new BrowserARViewModel.DlgtOpenReceipt(BrowserARViewModel_EventOpenReceipt);
            _browserARViewModel.EventEmailExportToExcel -= new BrowserARViewModel.DlgtEmailExportToExcel(BrowserARViewModel_EventEmailExportToExcel);
            _browserARViewModel.EventOpenCRMUserProcessingForm -= new BrowserARViewModel.DlgtOpenCRMUserProcessingForm(BrowserARViewModel_EventOpenCRMUserProcessingForm);
            base.OnClosing(e);
        }

        private void CloseEvent()
        {
            // Saves the layouts by index: LayoutPath[0] for quotes, [1] for profitability, [2] for
            // open orders. GetLayoutFromXML matches paths by substring instead, so a layout
            // returns to its grid only if the path at each index contains that grid's name.
            // LayoutPath needs at least three entries, or the indexing throws.
            grdQuotes.SaveLayoutToXml(_browserARViewModel.LayoutPath[0]);
            grdProfitability.SaveLayoutToXml(_browserARViewModel.LayoutPath[1]);
            grdOpenOrders.SaveLayoutToXml(_browserARViewModel.LayoutPath[2]);
        }

        private void BrowserARViewModel_EventCloseBrowserAR()
        {
            // A close requested by the view model goes through Close, which raises Closing and so
            // runs OnClosing and its detaching.
            Close();
        }

        /// <summary>
        /// Blanks empty and zero cells in the age-analysis grid. A null value shows as empty text.
        /// For columns typed exactly as Decimal, the formatted text is parsed back and a zero shows
        /// blank: 0.00 becomes empty, 12.50 stays. A decimal? column has the type name Nullable`1
        /// and is not blanked by the second test.
        /// </summary>
        private void grdAgeAnalysis_CustomColumnDisplayText(object sender, DevExpress.Xpf.Grid.CustomColumnDisplayTextEventArgs e)
        {
            if (e.Value == null)
            {
                e.DisplayText = string.Empty;
                return;
            }

            if (e.Column.FieldType.Name == "Decimal" && decimal.Parse(e.DisplayText) == 0)
            {
                e.DisplayText = string.Empty;
            }
        }

        private void BrowserARViewModel_EventOpenSalesQuotes(string documentNumber)
        {
            // A fresh view model and form are made on each call. The document is loaded into the
            // view model after the form is built with it and before the modal dialog opens.
            FreehandQuotesViewModel freehandQuotes = new FreehandQuotesViewModel();

            FreehandQuotes frmFreehandQuotes = new FreehandQuotes(freehandQuotes);
            freehandQuotes.LoadDocument(documentNumber);
            frmFreehandQuotes.ShowDialog();
        }

        private void BrowserARViewModel_EventOpenReceipt(long payID, bool isAllowReceiptOnSalesOrder)
        {
            // The view model is built with false. LoadRC receives the payment ID, an empty string
            // and the sales-order flag, before the receipts form opens modally.
            ReceiptsViewModel receiptsViewModel = new ReceiptsViewModel(false);
            Receipts frmReceipts = new Receipts(receiptsViewModel);
            receiptsViewModel.LoadRC(payID, "", isAllowReceiptOnSalesOrder);
            frmReceipts.ShowDialog();
        }

        /// <summary>
        /// Same process as the desktop Excel export, except that both the all-tab and the
        /// single-tab paths write to the exportFilePath supplied by the event rather than to a
        /// desktop file name. The written file is still opened afterwards with Process.Start.
        /// </summary>
        private void BrowserARViewModel_EventEmailExportToExcel(string selectedTabPage, bool isAllTabPage, string exportFilePath)
        {
            if (_sheetNames != null)
            {
                _sheetNames.Clear();
            }

            KeyValuePair<string, DevExpress.Xpf.Printing.PrintableControlLink> kvp = new KeyValuePair<string, DevExpress.Xpf.Printing.PrintableControlLink>();
            Dictionary<string, DevExpress.Xpf.Printing.PrintableControlLink> linkCollection = new Dictionary<string, DevExpress.Xpf.Printing.PrintableControlLink>();
            if (isAllTabPage)
            {
                int selectedIndex = dxTabAccountEnquiries.SelectedIndex;
                // As in the desktop export, Trends is selected for the duration and the saved
                // index is restored at the end.
                dxTabAccountEnquiries.SelectedItem = tpgTrends;
                // Walks the tab items exactly as the desktop export does, so the same rules apply:
                // grid content for every tab except the one headed "Trends", string headers, and
                // no duplicate header text.
                foreach (DevExpress.Xpf.Core.DXTabItem tabPage in dxTabAccountEnquiries.Items)
                {
                    DevExpress.Xpf.Printing.PrintableControlLink linkTable;
                    if (tabPage.Header.ToString() == "Trends")
                    {
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink(chartBarCurrentYear)
                        {
                            DocumentName = Convert.ToString(tabPage.Header),
                            PaperKind = System.Drawing.Printing.PaperKind.Custom,
                            CustomPaperSize = new System.Drawing.Size(6300, 3300),
                            Landscape = true,
                            PageHeaderData = (string)tabPage.Header
                        };
                    }
                    else
                    {
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)((DevExpress.Xpf.Grid.GridControl)((System.Windows.Controls.ContentControl)tabPage).Content).View)
                        {
                            DocumentName = Convert.ToString(tabPage.Header),
                            PaperKind = System.Drawing.Printing.PaperKind.Custom,
                            CustomPaperSize = new System.Drawing.Size(6300, 3300),
                            Landscape = true,
                            PageHeaderData = (string)tabPage.Header
                        };
                    }

                    linkTable.PrintingSystem.XlSheetCreated += PrintingSystem_XlSheetCreated;
                    linkTable.CreateDocument(false);
                    _sheetNames.Add(tabPage.Header);

                    if (dxTabAccountEnquiries.Items.IndexOf(tabPage) == 0)
                    {
                        kvp = new KeyValuePair<string, DevExpress.Xpf.Printing.PrintableControlLink>((string)tabPage.Header, linkTable);
                    }
                    else
                    {
                        linkCollection.Add((string)tabPage.Header, linkTable);
                    }
                }

                foreach (var item in linkCollection)
                {
                    // Merges every later tab's pages into the first tab's document before the
                    // single export call.
                    kvp.Value.PrintingSystem.Document.Pages.AddRange(item.Value.PrintingSystem.Document.Pages);
                }

                // The caller's path is used unchanged, and the same path is then opened.
                string filepath = exportFilePath;
                kvp.Value.ExportToXlsx(filepath, new DevExpress.XtraPrinting.XlsxExportOptions { ExportMode = DevExpress.XtraPrinting.XlsxExportMode.SingleFile, ExportHyperlinks = true });
                Process.Start(filepath);

                dxTabAccountEnquiries.SelectedIndex = selectedIndex;
            }
            else
            {
                DevExpress.Xpf.Printing.PrintableControlLink linkTable;
                switch (selectedTabPage)
                {
                    case "tpgCustomerInfo":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdCustomerInfo.View);
                        break;
                    case "tpgCustomerContacts":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)ContactsGridView.View);
                        break;
                    case "tpgDelLocation":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdDelLocation.View);
                        break;
                    case "tpgAgeAnalysis":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdAgeAnalysis.View);
                        break;
                    case "tpgQuotes":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdQuotes.View);
                        break;
                    case "tpgProfitability":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdProfitability.View);
                        break;
                    case "tpgOpenOrders":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdOpenOrders.View);
                        break;
                    case "tpgTransactions":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdTransactions.View);
                        break;
                    case "tpgItemSales":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdItemSales.View);
                        break;
                    case "tpgTrends":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink(chartBarCurrentYear);
                        break;
                    case "tpgNotes":
                        this.NotesTableView.ShowColumnHeaders = true;
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdNotes.View);
                        break;
                    case "tpgTargets":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdTargets.View);
                        break;
                    case "tpgLinkedCustomer":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdLinkedCustomer.View);
                        break;
                    case "tpgManJobs":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdManJobs.View);
                        break;
                    case "tpgCustomerEnquiries":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdCustomerEnquiries.View);
                        break;
                    case "tpgTradingTimes":
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdCustomerTradingTimes.View);
                        break;
                    default:
                        linkTable = new DevExpress.Xpf.Printing.PrintableControlLink((DevExpress.Xpf.Grid.TableView)grdCustomerInfo.View);
                        break;
                }
                linkTable.PrintingSystem.XlSheetCreated += PrintingSystem_XlSheetCreated;

                linkTable.CreateDocument(false);

                string filepath = exportFilePath;
                // The sheet name again comes from SelectedTabPage, not from the selectedTabPage
                // argument.
                linkTable.ExportToXlsx(filepath, new DevExpress.XtraPrinting.XlsxExportOptions { ExportMode = DevExpress.XtraPrinting.XlsxExportMode.SingleFilePageByPage, ExportHyperlinks = true, SheetName = Convert.ToString(_browserARViewModel.SelectedTabPage.Header) });
                Process.Start(filepath);
            }
        }

        private void BrowserARViewModel_EventOpenCRMUserProcessingForm(string customerName)
        {
            // Opens the CRM dashboard without blocking, for the given customer name, with the
            // status preset to in-progress and tab index 2 selected. Show returns at once, so this
            // handler ends while the dashboard stays open. An exception while building or showing
            // it is reported through ErrorDialog instead of propagating to the view model that
            // raised the event.
            try
            {
                ViewModels.CRM.CRMActivityViewModel vm = new ViewModels.CRM.CRMActivityViewModel();
                // The status is passed as the enum member's name string, not as the enum value.
                vm.SelectedTaskStatus = ActionStatusEnums.InProgress.ToString();
                vm.SelectedTab = 2;
                vm.SelectedCustomerDash = customerName; // Pass the selected Customer

                Views.CRM.CRMDashboard crmActivities = new Views.CRM.CRMDashboard(vm);
                crmActivities.Show();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
    }
}
