/*
 * Shows a report in a window that holds two viewer hosts. It places one of the two viewer controls
 * from its view model into the matching host, hides the other host and then hands the report
 * object to the view model. LoadReport runs once from the constructor and can run again on an open
 * window with a new view model; each run rebinds DataContext and the four drill-down handlers.
 * Those handlers, raised by the view model, open other windows modally: a sales invoice, a nested
 * commission detail report or a workshop invoice job. Redo shows the parent form that the caller
 * stored in ObjParentForm again.
 */
using System;
using GrapeCity.ActiveReports.Viewer.Wpf;
using Palladium.ViewModels.ReportViewer;
using System.Collections.Generic;
using System.Windows;
using GrapeCity.ActiveReports;
using System.Windows.Controls;
using Palladium.Entities;
using System.Windows.Input;
using System.Windows.Interop;
using WinForms = System.Windows.Forms;
using Drawing = System.Drawing;
using GrapeCity.ActiveReports.Document;
using Microsoft.Win32;
using Palladium.ViewModels;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.Views.AccountsReceivable;
using Palladium.Views.Workshop;

namespace Palladium.Views.ReportViewer
{
    /// <summary>
    /// Interaction logic for ActiveReportViewer.xaml
    /// </summary>
    public partial class ActiveReportViewer : ViewBase
    {
        /// <summary>
        /// Replaced on every LoadReport call, so the handlers and DataContext always follow the
        /// latest view model passed in.
        /// </summary>
        private ActiveReportViewerViewModel _activeReportViewerViewModel;
        List<string> lstFilePaths = new List<string>();
        public object objUserControl;
        /// <summary>
        /// Set by the caller after construction, for example by ImportPODReport; Redo shows it
        /// again only if it is a Window.
        /// </summary>
        public object ObjParentForm;
        public PageDocument aReport2;
        public bool IsIncomeMulti2;
        public Viewer vvReport = new GrapeCity.ActiveReports.Viewer.Wpf.Viewer();
        public Viewer vvGrapeCityReport = new GrapeCity.ActiveReports.Viewer.Wpf.Viewer();
        /// <summary>
        /// The view model of the screen that built the report; Redo checks its runtime type to
        /// decide whether to flag it.
        /// </summary>
        public object vwModel;
        

        public ActiveReportViewer(object aReport, bool IsIncomeMulti, ActiveReportViewerViewModel activeReportViewerViewModel, object _vwModel)
        {
            _activeReportViewerViewModel = activeReportViewerViewModel;
          
            InitializeComponent();
            DataContext = _activeReportViewerViewModel;

            // LoadReport below removes these handlers and then adds them again, so after
            // construction each event still carries exactly one subscription to this window.
            _activeReportViewerViewModel.EventOpenSales += _activeReportViewerViewModel_EventOpenSales;
            _activeReportViewerViewModel.EventOpenReportCommissionDetail += _activeReportViewerViewModel_EventOpenReportCommissionDetail;
            _activeReportViewerViewModel.EventOpenJEReports += _activeReportViewerViewModel_EventOpenJEReports;
            _activeReportViewerViewModel.EventOpenWorkshopInvoiceJob += ActiveReportViewerViewModel_EventOpenWorkshopInvoiceJob;
            LoadReport(aReport, IsIncomeMulti, activeReportViewerViewModel,  _vwModel); 
        }
   
        //Loads the Report
        public void LoadReport(object aReport, bool IsIncomeMulti, ActiveReportViewerViewModel activeReportViewerViewModel, object _vwModel)
        {
            try
            {
                IsIncomeMulti2 = IsIncomeMulti;
                _activeReportViewerViewModel = activeReportViewerViewModel;
                // Removing before adding keeps one subscription per event when LoadReport runs
                // again with the same view model; removing a handler that was never added has no
                // effect.
                _activeReportViewerViewModel.EventOpenSales -= _activeReportViewerViewModel_EventOpenSales;
                _activeReportViewerViewModel.EventOpenReportCommissionDetail -= _activeReportViewerViewModel_EventOpenReportCommissionDetail;
                _activeReportViewerViewModel.EventOpenJEReports -= _activeReportViewerViewModel_EventOpenJEReports;
                _activeReportViewerViewModel.EventOpenWorkshopInvoiceJob -= ActiveReportViewerViewModel_EventOpenWorkshopInvoiceJob;

                _activeReportViewerViewModel.EventOpenSales += _activeReportViewerViewModel_EventOpenSales;
                _activeReportViewerViewModel.EventOpenReportCommissionDetail += _activeReportViewerViewModel_EventOpenReportCommissionDetail;
                _activeReportViewerViewModel.EventOpenJEReports += _activeReportViewerViewModel_EventOpenJEReports;
                _activeReportViewerViewModel.EventOpenWorkshopInvoiceJob += ActiveReportViewerViewModel_EventOpenWorkshopInvoiceJob;
                vwModel = _vwModel;
                
                DataContext = _activeReportViewerViewModel;
                // The ReportViewer flag is tested first, so it wins if both flags are true; if
                // neither is true, neither host is changed but the report is still assigned.
                if (_activeReportViewerViewModel.IsReportViewerVisible)
                {
                    wfhReportViewer.Visibility = Visibility.Visible;
                    wfhGrapeCityReportViewer.Visibility = Visibility.Hidden;
                    // Clearing first makes a reused host hold only the current viewer instead of
                    // stacking the old one beside it.
                    if (wfhReportViewer.Children.Count > 0)
                    {
                        wfhReportViewer.Children.Clear();
                    }
                    wfhReportViewer.Children.Add(_activeReportViewerViewModel.ReportViewer);
                }
                else if (_activeReportViewerViewModel.IsGrapeCityReportViewerVisible)
                {
                    wfhGrapeCityReportViewer.Visibility = Visibility.Visible;
                    wfhReportViewer.Visibility = Visibility.Hidden;
                    if (wfhGrapeCityReportViewer.Children.Count > 0)
                    {
                        wfhGrapeCityReportViewer.Children.Clear();
                    }
                    wfhGrapeCityReportViewer.Children.Add(_activeReportViewerViewModel.GrapeCityReportViewer);
                }

                // Assigned last, after the viewer that will show it is placed in its host.
                _activeReportViewerViewModel.Report = aReport;
            }
            catch (Exception e)
            {
                // Any failure above only shows its message; whatever steps ran before the
                // exception stay applied.
                MessageBox.Show(e.Message);
            }
        }
        /// <summary>
        /// LoadInv runs only after the awaited Load finishes, so the invoice is looked up in loaded
        /// data; the sales window then blocks this handler until it closes.
        /// </summary>
        private async void _activeReportViewerViewModel_EventOpenSales(string invoice)
        {
            SalesViewModel salesViewModel = new SalesViewModel(Common.Enums.ARSalesType.Invoice, false, false, false, "", false);
            await salesViewModel.Load();
            salesViewModel.LoadInv(invoice);

            Sales salesWindow = new Sales(salesViewModel);
            salesWindow.ShowDialog();
        }
        private async void _activeReportViewerViewModel_EventOpenReportCommissionDetail(string hyperlink)
        {
            // The link holds five semicolon-separated fields in this order: sales person names,
            // line-level flag, start date, end date, invoice flag; fewer than five fields throws
            // on indexing, and Convert.ToBoolean accepts only "True" or "False" in any case.
            string[] arr = hyperlink.Split(';');
            SPCommissionReport sPCommissionReport = new SPCommissionReport();
            sPCommissionReport.IsOptSummary = false;
            sPCommissionReport.IsOptDetailChecked = true;
            sPCommissionReport.SalesPersonNameList = arr[0];
            sPCommissionReport.IsSPLineLevel = Convert.ToBoolean(arr[1]);
            sPCommissionReport.SQStart = Convert.ToDateTime(arr[2]);
            sPCommissionReport.SQEnd = Convert.ToDateTime(arr[3]);
            bool IsInvoice = Convert.ToBoolean(arr[4]);

            SalesPersonsViewModel _salesPerRepViewModel = new SalesPersonsViewModel(false, true);
            _salesPerRepViewModel.LoadReport(sPCommissionReport, IsInvoice);
            // This document wraps an empty PageReport; the visible content comes from the document
            // loaded into the GrapeCity viewer two steps later.
            PageReport pageReport = new PageReport();
            PageDocument aReport = new PageDocument(pageReport);
            ActiveReportViewerViewModel _activeReportViewerViewModel = new ActiveReportViewerViewModel();
            _activeReportViewerViewModel.ReportFilterName = "Detail";
            _activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(_salesPerRepViewModel._arSalesPerRepCommission);
            _activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
            // A separate viewer window with its own view model, so its drill-down links open
            // further windows in the same way; ShowDialog keeps this window waiting.
            ActiveReportViewer activeReportViewer = new ActiveReportViewer(aReport, false, _activeReportViewerViewModel, _salesPerRepViewModel);

            activeReportViewer.ShowDialog();
        }
        private async void _activeReportViewerViewModel_EventOpenJEReports(string hyperlink)
        {

        }

        private async void ActiveReportViewerViewModel_EventOpenWorkshopInvoiceJob(string selectedJobNumber)
        {
           
            // isFromReport and DocNumberForNavigate are set before LoadInvoiceJob so that the load
            // can use the job number picked in the report.
            CreateQuotationViewModel createQuotationViewModel = new CreateQuotationViewModel(Common.Enums.WSTransactionType.Invoice, false);
            CreateQuotation createQuotation = new CreateQuotation(createQuotationViewModel);
            createQuotationViewModel.isFromReport = true;
            createQuotationViewModel.DocNumberForNavigate = selectedJobNumber;
            createQuotationViewModel.LoadInvoiceJob(true);
            createQuotation.ShowDialog();
        }
        
        private void MenuItemEmailPdf_OnClick(object sender, RoutedEventArgs e)
        {


        }

        private void PbxError_OnMouseDown(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {

        }

        //Redo
        private void Redo_OnClick(object sender, RoutedEventArgs e)
        {
            // Only a SalesPersonsViewModel gets the IsFromRedo flag; any other type goes straight
            // to showing the parent, and a null or non-Window ObjParentForm shows nothing.
            if (vwModel.GetType() == typeof(SalesPersonsViewModel))
            {
                ((SalesPersonsViewModel)vwModel).IsFromRedo = true;
            }
            (ObjParentForm as Window)?.ShowDialog();


        }
    }
    
}
